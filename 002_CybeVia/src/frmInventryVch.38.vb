' Fills the inventory voucher form from one or more pending source vouchers picked as a reference,
' such as a challan, quote, order, indent or work order. The adjustment code in vchData picks the
' loader that builds a TranSaleVchHeaderDetails; when that code matches none of the tested values,
' the caption in txtType2 decides, together with txtMode and the voucher type. The loaded item
' rows, bill-sundry rows, sale type and billing party are copied into vchData and onto the form.
' Each item row is written into KpGridW1, mirrored into the tran2 and VchBinItem work tables keyed
' by FormID, and then recalculated in a second pass once every row is on the grid.
' Consumed-material rows, when present, go the same way into KpGridConsumed with work-table serial
' numbers offset by 1000. The method ends by reloading the sale type and recomputing GST and the
' form totals.
Imports System.Data.SqlClient
Imports GALRAZO.InventryVoucherUDT
Imports System.Management
Imports ThoughtWorks.QRCode.Codec

Partial Public Class frmInventryVch
    Inherits Form

#Region "Load Pending Voucher Data from SP"
    ''' <summary>
    ''' Loads the referenced pending voucher data and rebuilds the item grid, the consumed grid, the
    ''' bill-sundry grid and the total labels from it. PendingVchCode and PendingItemSrno are
    ''' comma-separated lists that are passed unchanged to the loaders, together with PendingRefCode
    ''' and ParaSrno; the three optional arguments default to empty strings. The method reads
    ''' vchData, InventryVchtype, ModVchCode, FormID and several form controls, and it writes into
    ''' vchData, every grid and the FormID-keyed work tables. The form must therefore already be set
    ''' up for the current voucher type before this method is called.
    ''' </summary>
    Private Sub LoadPendingVchData_Workorder(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")
        ' udtSVch receives the main item rows and the bill-sundry rows. udtSVch_Consumed is
        ' assigned only in the two work-order branches that return consumed material, and it stays
        ' at its default value in every other branch.
        Dim udtSVch As TranSaleVchHeaderDetails, udtSVch_Consumed As TranSaleVchHeaderDetails

        Dim PendingVchCodes As String() = Split(PendingVchCode, ",")
        Dim PendingItemSrnos As String() = Split(PendingItemSrno, ",")

        ' The loader is chosen first by vchData.RectypeAdjustID. Only when that code matches none
        ' of the adjustment values tested here does the chain fall through to the caption in
        ' txtType2. Most branches call MasterStuctures.LoadPendingSaleInvVch_ref_Others with a
        ' VoucherAdjustment value and an empty last argument. A new case therefore usually needs a
        ' branch of that shape, placed at the right point in the order.
        If vchData.RectypeAdjustID = VoucherAdjustment.AgainstChallan Then
            ' For AgainstChallan the same adjustment code is passed to the generic loader, along
            ' with the pending codes, the item serial list, the reference code and ParaSrno.
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.AgainstChallan, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf vchData.RectypeAdjustID = VoucherAdjustment.AgainstChallan_Workorder Then
            ' The challan-against-work-order case loads only the consumed side, and FormID is
            ' passed as the last argument in place of an empty string. udtSVch is not assigned in
            ' this branch.
            udtSVch_Consumed = LoadPendingSaleInvVch_ref_Consumd_Workorder_DLL(PendingVchCode, InventryVchtype, ModVchCode,
                                    VoucherAdjustment.AgainstChallan_Workorder, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = VoucherAdjustment.AgainstReturn Then
            ' Returns, job-work return inward, challan cancel and challan reverse each pass the
            ' adjustment value that was tested straight to the generic loader.
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.AgainstReturn, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf vchData.RectypeAdjustID = VoucherAdjustment.Against_Jwork_Return_Inward Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Jwork_Return_Inward, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = VoucherAdjustment.AgainstChallanCancel Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.AgainstChallanCancel, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf vchData.RectypeAdjustID = VoucherAdjustment.AgainstChallanReverse Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.AgainstChallanReverse, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf vchData.RectypeAdjustID = VoucherAdjustment.Received_Voucher Then
            ' Received_Voucher, Against_Quote, AgainstJobWork and AgainstExchange follow the same
            ' pattern: the adjustment value that was tested is the one passed on.
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Received_Voucher, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf vchData.RectypeAdjustID = VoucherAdjustment.Against_Quote Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Quote, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf vchData.RectypeAdjustID = VoucherAdjustment.Against_Workorder And InventryVchtype = GlobalVariables.InventryVchtype.SaleChallan Then
            ' Against_Workorder is split by voucher type, and the order of these tests matters.
            ' The SaleChallan, MaterialReceipt, Production and JobWorkReceipt branches come before
            ' the bare Against_Workorder test, which would otherwise catch every type. Sale
            ' challans and material receipts use the _DLL work-order loader and pass FormID.
            udtSVch = LoadPendingSaleInvVch_ref_Workorder_DLL(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Workorder, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf vchData.RectypeAdjustID = VoucherAdjustment.Against_Workorder And InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Then
            udtSVch = LoadPendingSaleInvVch_ref_Workorder_DLL(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Workorder, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf vchData.RectypeAdjustID = VoucherAdjustment.Against_Workorder And InventryVchtype = GlobalVariables.InventryVchtype.Production Then
            ' Production vouchers use the _2jan_DLL loader instead, and this branch loads only the
            ' main items.
            udtSVch = LoadPendingSaleInvVch_ref_Workorder_2jan_DLL(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Workorder, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf vchData.RectypeAdjustID = VoucherAdjustment.Against_Workorder And InventryVchtype = GlobalVariables.InventryVchtype.JobWorkReceipt Then
            ' JobWorkReceipt is the only Against_Workorder case that fills both structures. The
            ' main items come from the _2jan_DLL loader and the consumed material from its
            ' consumed counterpart, with identical arguments.
            udtSVch = LoadPendingSaleInvVch_ref_Workorder_2jan_DLL(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Workorder, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
            udtSVch_Consumed = LoadPendingSaleInvVch_ref_Consumd_Workorder_2jan_DLL(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Workorder, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = VoucherAdjustment.Against_Workorder Then
            ' Any other voucher type against a work order falls back to the generic loader with
            ' Against_Workorder.
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Workorder, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf vchData.RectypeAdjustID = VoucherAdjustment.AgainstJobWork Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.AgainstJobWork, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = VoucherAdjustment.AgainstExchange Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.AgainstExchange, PendingItemSrno, PendingRefCode, ParaSrno, "")


        ElseIf txtType2.TextBox1.Text = "Against Quote" Then
            ' From here on the choice rests on the caption in txtType2. 'Against Quote' and
            ' 'Against Open Quote' both load with Against_Quote, so open quotes and ordinary
            ' quotes share one adjustment code.
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Quote, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Open Quote" Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Quote, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Requisition" Then
            ' The requisition, indent and production-order captions map to AgainstMaterialRequest,
            ' AgainstIndent and AgainstProductionOrder respectively.
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.AgainstMaterialRequest, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Indent" Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.AgainstIndent, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Production Order" Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.AgainstProductionOrder, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf txtType2.TextBox1.Text = "Against Order" Then
        ElseIf txtType2.TextBox1.Text = "Against Open Order" Then
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = GlobalVariables.InventryVchtype.PurchaseChallan Or InventryVchtype = GlobalVariables.InventryVchtype.SaleReturn) Then
            ' 'Against Challan' is resolved by voucher type, in this order. Purchase challans and
            ' sale returns use Against_Challan, sales and receipts use
            ' Against_Jwork_Return_Outward, and any other type falls to the plain Against_Challan
            ' branch that follows.
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Challan, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = GlobalVariables.InventryVchtype.Sales Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt) Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Jwork_Return_Outward, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf txtType2.TextBox1.Text = "Against Challan" Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Challan, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against RGP In" Then
            ' The two RGP captions pick AgainstChallan_RGPIn or AgainstChallan_RGPout, whatever
            ' the voucher type.
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.AgainstChallan_RGPIn, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against RGP Out" Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.AgainstChallan_RGPout, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note) And txtType2.TextBox1.Text = "Challan Reversal" Then
            ' 'Challan Reversal' gives AgainstChallanCancel for material receipts and receipt
            ' debit/credit notes, and AgainstChallanReverse for sale challans. Any other voucher
            ' type with that caption matches no branch, so neither structure is loaded.
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.AgainstChallanCancel, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf InventryVchtype = GlobalVariables.InventryVchtype.SaleChallan And txtType2.TextBox1.Text = "Challan Reversal" Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.AgainstChallanReverse, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf InventryVchtype = GlobalVariables.InventryVchtype.SaleChallan And txtMode.TextBox1.Text = "Sales Challan" And _
        (txtType2.TextBox1.Text = "Against Order" Or txtType2.TextBox1.Text = "Against Open Order") Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Order, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note) And txtMode.TextBox1.Text = "Purchase Challan" And _
        (txtType2.TextBox1.Text = "Against Order" Or txtType2.TextBox1.Text = "Against Open Order") Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Order, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf InventryVchtype = GlobalVariables.InventryVchtype.SaleChallan And txtMode.TextBox1.Text = "Sales Challan" And _
        txtType2.TextBox1.Text = "Against Quote" Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Quote, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note) And txtMode.TextBox1.Text = "Purchase Challan" And _
        txtType2.TextBox1.Text = "Against Quote" Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Quote, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note) And txtMode.TextBox1.Text = "Purchase Challan" And _
        txtType2.TextBox1.Text = "Against Requisition" Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Indent, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note) And txtMode.TextBox1.Text = "Received after Job Work" And _
        txtType2.TextBox1.Text = "Against Job Order" Then
            ' For material receipts and receipt notes in 'Received after Job Work' mode, a job
            ' order reference loads with Against_Job_Order.
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Job_Order, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note And _
        txtType2.TextBox1.Text = "Jobwork Transfer" And txtType2.TextBox1.Text = "Against Job Order" Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Order, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf InventryVchtype = GlobalVariables.InventryVchtype.SaleChallan And txtMode.TextBox1.Text = "Issued after Job Work" And _
        txtType2.TextBox1.Text = "Against Job Order" Then
            ' For sale challans in 'Issued after Job Work' mode, the same 'Against Job Order'
            ' caption loads with Against_Order instead.
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Against_Order, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf InventryVchtype = GlobalVariables.InventryVchtype.Sales And txtType2.TextBox1.Text = "Against Job Work" Then
            ' 'Against Job Work' depends on the voucher type: a sales voucher loads with
            ' Agst_Jobwrok_InwardFinishGoods and a purchase challan with Agst_Jobwork_OutWardRM.
            ' If no branch in the whole chain matches, neither structure is assigned before the
            ' copying below.
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Agst_Jobwrok_InwardFinishGoods, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf InventryVchtype = GlobalVariables.InventryVchtype.PurchaseChallan And txtType2.TextBox1.Text = "Against Job Work" Then
            udtSVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, VoucherAdjustment.Agst_Jobwork_OutWardRM, PendingItemSrno, PendingRefCode, ParaSrno, "")
        End If

        ' The loaded rows replace vchData's item, consumed and bill-sundry arrays wholesale, and
        ' every later loop reads these arrays rather than the loader results. GridInfoConsumed
        ' comes from udtSVch_Consumed. Outside the two consumed-loading branches it therefore
        ' takes that structure's default, and the IsArray test before the consumed grid checks for
        ' that case.
        vchData.GridInfo = udtSVch.GridInfo
        vchData.GridInfoConsumed = udtSVch_Consumed.GridInfoConsumed

        ' GridBSInfo holds the bill-sundry rows that later fill KpGridW2; the loop there stops if
        ' this array is Nothing.
        vchData.GridBSInfo = udtSVch.GridBSInfo

        ' The three salesman slots are copied from the form's current udtVchSalemanDetail, not
        ' from the loaded voucher. The salesman setup already on the form is kept, while the items
        ' come from the reference.
        vchData.udtSalesman.SpecifySalesman1 = udtVchSalemanDetail.SpecifySalesman1
        vchData.udtSalesman.SalesmanName1 = udtVchSalemanDetail.SalesmanName1
        vchData.udtSalesman.Mode1 = udtVchSalemanDetail.Mode1
        vchData.udtSalesman.Commission1 = udtVchSalemanDetail.Commission1
        vchData.udtSalesman.CommissionAmt1 = udtVchSalemanDetail.CommissionAmt1
        vchData.udtSalesman.SpecifySalesman2 = udtVchSalemanDetail.SpecifySalesman2
        vchData.udtSalesman.SalesmanName2 = udtVchSalemanDetail.SalesmanName2
        vchData.udtSalesman.Mode2 = udtVchSalemanDetail.Mode2
        vchData.udtSalesman.Commission2 = udtVchSalemanDetail.Commission2
        vchData.udtSalesman.CommissionAmt2 = udtVchSalemanDetail.CommissionAmt2
        vchData.udtSalesman.SpecifySalesman3 = udtVchSalemanDetail.SpecifySalesman3
        vchData.udtSalesman.SalesmanName3 = udtVchSalemanDetail.SalesmanName3
        vchData.udtSalesman.Mode3 = udtVchSalemanDetail.Mode3
        vchData.udtSalesman.Commission3 = udtVchSalemanDetail.Commission3
        vchData.udtSalesman.CommissionAmt3 = udtVchSalemanDetail.CommissionAmt3


        ' The sale/purchase type comes from the referenced voucher. Its code is shown by name in
        ' txtSaleType, and the matching master settings are loaded into STypes.
        vchData.SalePurType = udtSVch.SalePurType
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
        ' OnEnterSTPT_Type is skipped here for Production vouchers only. It is called again for
        ' every type near the end, after the grids are filled.
        If Not Me.InventryVchtype = GlobalVariables.InventryVchtype.Production Then
            Call OnEnterSTPT_Type()
        End If

        ' The billing party of the referenced voucher replaces vchData's billing details field by
        ' field: Aadhar number, four address lines, email, GST basis and number, PAN, mobile,
        ' party name, state and dealer type.
        vchData.udtBillingDetail.AadharNo = udtSVch.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = udtSVch.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = udtSVch.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = udtSVch.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = udtSVch.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = udtSVch.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = udtSVch.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = udtSVch.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = udtSVch.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = udtSVch.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = udtSVch.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = udtSVch.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = udtSVch.udtBillingDetail.TypeDealer

        ' The same thirteen fields are then mirrored into udtVchGSTReportDetail, so the GST report
        ' details match the billing details just loaded. The source here is vchData, so this copy
        ' must stay after the block that fills it.
        udtVchGSTReportDetail.AadharNo = vchData.udtBillingDetail.AadharNo
        udtVchGSTReportDetail.Add1 = vchData.udtBillingDetail.Add1
        udtVchGSTReportDetail.Add2 = vchData.udtBillingDetail.Add2
        udtVchGSTReportDetail.Add3 = vchData.udtBillingDetail.Add3
        udtVchGSTReportDetail.Add4 = vchData.udtBillingDetail.Add4
        udtVchGSTReportDetail.EmailName = vchData.udtBillingDetail.EmailName
        udtVchGSTReportDetail.GSTReportBasis = vchData.udtBillingDetail.GSTReportBasis
        udtVchGSTReportDetail.GSTTin = vchData.udtBillingDetail.GSTTin
        udtVchGSTReportDetail.ITPan = vchData.udtBillingDetail.ITPan
        udtVchGSTReportDetail.MobileNo = vchData.udtBillingDetail.MobileNo
        udtVchGSTReportDetail.PartyName = vchData.udtBillingDetail.PartyName
        udtVchGSTReportDetail.StateName = vchData.udtBillingDetail.StateName
        udtVchGSTReportDetail.TypeDealer = vchData.udtBillingDetail.TypeDealer

        ' cnt ends as the number of filled item rows, counted up to the first row whose ItemCode
        ' is 0. For example, three items followed by an empty slot give cnt = 3. The value is used
        ' only to scale the progress bar.
        Dim cnt As Integer = 0
        For cnt = 0 To 999
            If vchData.GridInfo(cnt).ItemCode = 0 Then
                Exit For
            End If
        Next
        Dim i As Integer = 0
        ' The main pass stops at the first ItemCode of 0, so rows must be contiguous from index 0,
        ' and at most 1000 are read. The index i serves as the KpGridW1 row and as the index into
        ' vchData.GridInfo, tmpUdtVchInfo, udtAddFieldMultiple_Details and udtInventryGridDetails.
        ' The grid and those arrays must therefore already be large enough for every filled row.
        For i = 0 To 999
            If vchData.GridInfo(i).ItemCode = 0 Then
                Exit For
            End If
            ' The item name is written first because the image paths that follow are built from
            ' this cell.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value = vchData.GridInfo(i).ItemName
            ' Only the first row sets the preview images, each pointing to the file named after
            ' the item in ImgItmFolder. For example, an item named Bolt gives ImgItmFolder &
            ' "\Bolt.jpg". A picture box is set only when it is enabled.
            If i = 0 And ItemImage.Enabled = True Then
                ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            If i = 0 And PictureBox1.Enabled = True Then
                PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            ' Progress is the row index as a percentage of the row count: with cnt = 4 the bar
            ' shows 0, 25, 50 and 75 for rows 0 to 3. cnt cannot be 0 at this point, because an
            ' empty first row ends the loop before this line. DoEvents lets the form repaint the
            ' bar during the long loop.
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = i * 100 / cnt
            Application.DoEvents()
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackingID).Value = vchData.GridInfo(i).TrackID
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(i).ItemAliasName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Alias).Value = vchData.GridInfo(i).ItemAlias
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(i).AccPostName_name
            KpGridW1.Grid.Rows(i).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(i).ItemPriceCategory
            ' The group cell shows the name of the item's parent group: the item code is mapped to
            ' its parent group code, and that code is mapped to a name.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(i).ItemCode))
            ' Free quantities are sign-flipped for the first group of voucher types
            ' (PurchaseChallan, SaleChallan, WorkOrder, MaterialConsumed, Production, JobIssue,
            ' JobReceived, Order, Receipt). For the second group (Sales, PurchaseReturn,
            ' JobWorkReceipt, Purchase, MaterialReceipt, Receipt_Debit_Credit_Note, PurchaseOrder,
            ' CreditNote, SaleReturn) they are shown as stored. For example, a stored FreeMU of -2
            ' shows as 2 in the first group. Types in neither group leave these cells untouched,
            ' and the same two groups recur for every free quantity and for the total labels.
            If (InventryVchtype = GlobalVariables.InventryVchtype.PurchaseChallan Or InventryVchtype = GlobalVariables.InventryVchtype.SaleChallan Or InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or _
            InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or InventryVchtype = GlobalVariables.InventryVchtype.JobReceived Or _
            InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or InventryVchtype = GlobalVariables.InventryVchtype.Order Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt) Then

                ' Both FreeQty and FreeMU get the unformatted main-unit free quantity here.
                ' FreeQty is later replaced with the free quantity in the free unit, and FreeMU
                ' with a formatted value.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = (vchData.GridInfo(i).FreeMU * (-1))
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = (vchData.GridInfo(i).FreeMU * (-1))
            ElseIf (InventryVchtype = GlobalVariables.InventryVchtype.Sales Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseReturn Or InventryVchtype = GlobalVariables.InventryVchtype.JobWorkReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Purchase Or _
            InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseOrder Or InventryVchtype = GlobalVariables.InventryVchtype.CreditNote Or InventryVchtype = GlobalVariables.InventryVchtype.SaleReturn) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = (vchData.GridInfo(i).FreeMU)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = (vchData.GridInfo(i).FreeMU)

            End If

            ' The conversion factors are formatted with the alt-unit and sub-unit decimal settings
            ' respectively.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(i).ListPriceAllUnit
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(i).RatePerUnit
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = vchData.GridInfo(i).BCN
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfo(i).Para1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfo(i).Para2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfo(i).Para3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfo(i).Para4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfo(i).Para5

            If InventryVchtype = GlobalVariables.InventryVchtype.PurchaseChallan Or InventryVchtype = GlobalVariables.InventryVchtype.SaleChallan Or InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or _
            InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or InventryVchtype = GlobalVariables.InventryVchtype.JobReceived Or _
            InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or InventryVchtype = GlobalVariables.InventryVchtype.Order Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt Then

                ' FreeAU follows the same sign rule as the free main-unit quantity, formatted with
                ' QtyDecimal.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)

            ElseIf (InventryVchtype = GlobalVariables.InventryVchtype.Sales Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseReturn Or InventryVchtype = GlobalVariables.InventryVchtype.JobWorkReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Purchase Or _
           InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseOrder Or InventryVchtype = GlobalVariables.InventryVchtype.CreditNote Or InventryVchtype = GlobalVariables.InventryVchtype.SaleReturn) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)

            End If
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' ConFTypeSU first receives the raw type number. For types 0 to 3 it is replaced
            ' further down by a unit-pair label; any other value stays as the number.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(i).ConFTypeSU
            If (InventryVchtype = GlobalVariables.InventryVchtype.PurchaseChallan Or InventryVchtype = GlobalVariables.InventryVchtype.SaleChallan Or InventryVchtype = GlobalVariables.InventryVchtype.JobReceived Or _
            InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or _
            InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or InventryVchtype = GlobalVariables.InventryVchtype.Order Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf (InventryVchtype = GlobalVariables.InventryVchtype.Sales Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseReturn Or InventryVchtype = GlobalVariables.InventryVchtype.JobWorkReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Purchase Or _
            InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseOrder Or InventryVchtype = GlobalVariables.InventryVchtype.CreditNote Or InventryVchtype = GlobalVariables.InventryVchtype.SaleReturn) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' Prices use ItemPriceDecimal and each quantity uses its own unit's decimal setting,
            ' so changing one setting alters only that column's display.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' The unit the row is entered in is stored by name, alongside the names of the main,
            ' alt and sub units. The quantity choice that follows compares these names.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = vchData.GridInfo(i).GrdTag_UnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(i).MainUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(i).AltUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(i).SubUnitName
            ' Against a work order, the entry unit is forced to the main unit, so the quantity
            ' selection that follows picks MainQty.
            If txtType2.TextBox1.Text = "Against Work Order" Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            End If

            ' The Qty cell shows the quantity in whichever unit the Unit cell names: MainUnit
            ' shows MainQty, AltUnit shows AltQty and SubUnit shows SubQty, each with its own
            ' decimals. For example, Unit BOX with AltUnit BOX and MainUnit PCS shows AltQty.
            ' Matching is by name and the first match wins, so when two unit names are equal the
            ' main unit takes precedence. With no match, Qty keeps its previous content.
            If (InventryVchtype = GlobalVariables.InventryVchtype.PurchaseChallan Or InventryVchtype = GlobalVariables.InventryVchtype.SaleChallan Or InventryVchtype = GlobalVariables.InventryVchtype.JobReceived Or _
            InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or _
            InventryVchtype = GlobalVariables.InventryVchtype.Order Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt) Then
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                ' FreeQty and FreeUnit now take the free quantity in its own unit, replacing the
                ' main-unit value written earlier; the value is sign-flipped in this group.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(i).FreeQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(i).FreeUnitName
            ElseIf (InventryVchtype = GlobalVariables.InventryVchtype.Sales Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseReturn Or InventryVchtype = GlobalVariables.InventryVchtype.JobWorkReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Purchase Or _
                InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseOrder Or InventryVchtype = GlobalVariables.InventryVchtype.CreditNote Or InventryVchtype = GlobalVariables.InventryVchtype.SaleReturn) Then
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If

                ' In the second group the free quantity in its own unit is shown as stored.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(i).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(i).FreeUnitName
            End If
            ' The conversion-type labels read as first unit per second unit. ConFTypeAU 0 gives
            ' Alt/Main and 1 gives Main/Alt; for example, type 0 with AltUnit BOX and MainUnit PCS
            ' shows BOX/PCS.
            If vchData.GridInfo(i).ConFTypeAU = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfo(i).ConFTypeAU = 1 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            End If
            ' ConFTypeSU 0 to 3 pair the sub unit with the alt unit (0 and 1) or with the main
            ' unit (2 and 3), and the even value puts the sub unit first. For example, type 3 with
            ' MainUnit PCS and SubUnit GM shows PCS/GM.
            If vchData.GridInfo(i).ConFTypeSU = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            End If
            If vchData.GridInfo(i).ConFTypeSU = 1 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
            End If
            If vchData.GridInfo(i).ConFTypeSU = 2 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfo(i).ConFTypeSU = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
            End If
            ' The discount and markup structure names and the material centre name are copied as
            ' loaded.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(i).ItemDisStrature
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(i).ItemMarkStrature
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MC).Value = vchData.GridInfo(i).MatCentName
            ' The additional numeric fields are filled only when the row's add-field info array
            ' exists, and only from its first entry, Info(0). Otherwise those three cells keep
            ' their previous contents.
            If IsArray(udtAddFieldMultiple_Details(i).Info) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber3
            End If
            ' The free quantities in all three units are written again, formatted with QtyDecimal
            ' and under the same sign rule. These cell values are the ones added to the quantities
            ' in the VchBinItem insert at the end of the row.
            If (InventryVchtype = GlobalVariables.InventryVchtype.PurchaseChallan Or InventryVchtype = GlobalVariables.InventryVchtype.SaleChallan Or InventryVchtype = GlobalVariables.InventryVchtype.JobReceived Or _
            InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or _
            InventryVchtype = GlobalVariables.InventryVchtype.Order Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeMU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf (InventryVchtype = GlobalVariables.InventryVchtype.Sales Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseReturn Or InventryVchtype = GlobalVariables.InventryVchtype.JobWorkReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Purchase Or _
               InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseOrder Or InventryVchtype = GlobalVariables.InventryVchtype.CreditNote Or InventryVchtype = GlobalVariables.InventryVchtype.SaleReturn) Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' The additional fields and the twenty descriptions go into tmpUdtVchInfo rather than
            ' the grid. Desc1 to Desc20 land in ItemDesc(0) to ItemDesc(19), one index lower than
            ' the number in the name, so ItemDesc must already hold at least 20 entries.
            tmpUdtVchInfo(i).AddFld = vchData.GridInfo(i).AddFld
            tmpUdtVchInfo(i).ItemDesc(0).DesciptionValue = vchData.GridInfo(i).Desc1
            tmpUdtVchInfo(i).ItemDesc(1).DesciptionValue = vchData.GridInfo(i).Desc2
            tmpUdtVchInfo(i).ItemDesc(2).DesciptionValue = vchData.GridInfo(i).Desc3
            tmpUdtVchInfo(i).ItemDesc(3).DesciptionValue = vchData.GridInfo(i).Desc4
            tmpUdtVchInfo(i).ItemDesc(4).DesciptionValue = vchData.GridInfo(i).Desc5
            tmpUdtVchInfo(i).ItemDesc(5).DesciptionValue = vchData.GridInfo(i).Desc6
            tmpUdtVchInfo(i).ItemDesc(6).DesciptionValue = vchData.GridInfo(i).Desc7
            tmpUdtVchInfo(i).ItemDesc(7).DesciptionValue = vchData.GridInfo(i).Desc8
            tmpUdtVchInfo(i).ItemDesc(8).DesciptionValue = vchData.GridInfo(i).Desc9
            tmpUdtVchInfo(i).ItemDesc(9).DesciptionValue = vchData.GridInfo(i).Desc10
            tmpUdtVchInfo(i).ItemDesc(10).DesciptionValue = vchData.GridInfo(i).Desc11
            tmpUdtVchInfo(i).ItemDesc(11).DesciptionValue = vchData.GridInfo(i).Desc12
            tmpUdtVchInfo(i).ItemDesc(12).DesciptionValue = vchData.GridInfo(i).Desc13
            tmpUdtVchInfo(i).ItemDesc(13).DesciptionValue = vchData.GridInfo(i).Desc14
            tmpUdtVchInfo(i).ItemDesc(14).DesciptionValue = vchData.GridInfo(i).Desc15
            tmpUdtVchInfo(i).ItemDesc(15).DesciptionValue = vchData.GridInfo(i).Desc16
            tmpUdtVchInfo(i).ItemDesc(16).DesciptionValue = vchData.GridInfo(i).Desc17
            tmpUdtVchInfo(i).ItemDesc(17).DesciptionValue = vchData.GridInfo(i).Desc18
            tmpUdtVchInfo(i).ItemDesc(18).DesciptionValue = vchData.GridInfo(i).Desc19
            tmpUdtVchInfo(i).ItemDesc(19).DesciptionValue = vchData.GridInfo(i).Desc20
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfo(i).Para1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfo(i).Para2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfo(i).Para3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfo(i).Para4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfo(i).Para5
            ' Net amount uses the currency decimal places, while the GST percentages and amounts
            ' go through KPCurrencyFormat with its default precision.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTPer)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTPer)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTPer)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceAU)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceSU)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount1)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount3)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount4)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount5)

            'Cell Structure Decimal
            discountDecimalsetting(i)

            ' Markup percentages are formatted with ItemDiscountPriceDecimal.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            ' Discount amounts, markup amounts and the totals use the default currency formatting.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt1)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt3)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt4)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt5)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt1)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt3)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt4)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt5)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(i).TotalDiscount)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(i).TotalMarkup)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt)
            ' MRP and the all-unit net price are formatted next; net price uses ItemPriceDecimal.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(i).ItemMRP)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' RatePerUnit is re-derived from the list price of whichever unit PerUnitSelection
            ' names: main gives ListPriceMU, alt gives ListPriceAU and sub gives ListPriceSU,
            ' reformatted with ItemPriceDecimal. For example, a rate chosen per BOX with AltUnit
            ' BOX shows ListPriceAU. This reads the list-price cells, so they must be filled
            ' before this point. If the name matches none of the units, the raw RatePerUnit
            ' written earlier stays.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(i).PerUnitSelectionName
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' The net prices per main, alt and sub unit follow, all with ItemPriceDecimal.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(i).TotalDiscount
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(i).AfterDiscount
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(i).TotalMarkup

            ' AmtBeforeTax is formatted, while TaxAmt, the HSN code and the tax type are copied as
            ' loaded.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(i).AmtBeforeTax)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(i).TaxAmt
            KpGridW1.Grid.Rows(i).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(i).HSNCode
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = vchData.GridInfo(i).TaxType
            ' The per-row salesman names, modes, percentages, amounts and applied flags for all
            ' three slots are copied as loaded.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(i).Saleman1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(i).Saleman2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(i).Saleman3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(i).SalemanMode1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(i).SalemanMode2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(i).SalemanMode3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(i).SalemanPer1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(i).SalemanPer2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(i).SalemanPer3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(i).SalemanAmt1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(i).SalemanAmt2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(i).SalemanAmt3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(i).SpcSalemanApplied1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(i).SpcSalemanApplied2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(i).SpcSalemanApplied3


            ' The TaxType cell is then replaced with a label taken from udtInventryGridDetails(i),
            ' not from the loaded row: 0 Exempt, 1 Zero Rated, 2 Nil Rated, 3 Non GST, 4 Taxable.
            ' Any other value leaves the loaded TaxType in the cell.
            If udtInventryGridDetails(i).TaxType = 0 Then

                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Exempt"

            ElseIf udtInventryGridDetails(i).TaxType = 1 Then

                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Zero Rated"

            ElseIf udtInventryGridDetails(i).TaxType = 2 Then

                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Nil Rated"

            ElseIf udtInventryGridDetails(i).TaxType = 3 Then

                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Non GST"

            ElseIf udtInventryGridDetails(i).TaxType = 4 Then

                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Taxable"

            End If

            ' The multi-currency amounts, currency code and rate also come from
            ' udtInventryGridDetails(i), the form's own row data, rather than from
            ' vchData.GridInfo.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(i).AmtBeforTax_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).IGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).CessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).ACessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).CGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).SGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(i).TaxAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(i).NetAmt_MultiCurr
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(i).CurrencyCode
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(i).CurrencyRate

            ' The posting accounts for the five discount slots and five markup slots are copied as
            ' loaded, followed by their amounts.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(i).DiscountAccount1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(i).DiscountAccount2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(i).DiscountAccount3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(i).DiscountAccount4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(i).DiscountAccount5

            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(i).MarkupAccount1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(i).MarkupAccount2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(i).MarkupAccount3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(i).MarkupAccount4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(i).MarkupAccount5

            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(i).DiscountAmount1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(i).DiscountAmount2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(i).DiscountAmount3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(i).DiscountAmount4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(i).DiscountAmount5

            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(i).MarkupAmount1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(i).MarkupAmount2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(i).MarkupAmount3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(i).MarkupAmount4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(i).MarkupAmount5

            ' The original IGST, CGST and SGST tax categories and their posting accounts come
            ' next, then the cess and additional-cess posting values. The cess values are later
            ' written to tran2 straight from these cells.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_IGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_CGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_SGST

            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(i).AccPostTax_IGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(i).AccPostTax_CGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(i).AccPostTax_SGST

            KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(i).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(i).AccPostTaxableNameACess
            ' The item's after-bill-sundry adjustment is copied as loaded.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(i).ItemAfterBSundryAdjustment


            ' The stored price-list index is written first; the block that follows may reset it
            ' and add the list entry's name.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst

            ' Price-list resolution is skipped for the captions listed here. For every other
            ' caption, the stored index picks an entry in txtFindIDPostion's list.
            If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And _
             txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then

                ' A list with a single entry, or a stored value of -10, resets the index to 0 in
                ' vchData itself, so the first list entry is used.
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(i).ItemMultiPriceLst = -10 Then
                    vchData.GridInfo(i).ItemMultiPriceLst = 0
                End If
                ' The index is applied only when it is below the list count: with 3 entries, index
                ' 2 selects the third entry and index 3 is ignored. Selecting the entry sets the
                ' list's Text, which is then copied as the price-list name.
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(i).ItemMultiPriceLst Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(i).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If

            ' For a Production voucher against an indent, the list price is replaced by
            ' C_MS.ItemCosting for the item, material centre, voucher date and the row's Qty, and
            ' the all-unit net price copies that value. GridCellEditCalculate then runs on the
            ' list-price column for row i. The Qty cell must already be filled, because the
            ' costing reads it.
            If InventryVchtype = GlobalVariables.InventryVchtype.Production And txtType2.TextBox1.Text = "Against Indent" Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(i).ItemCode, vchData.GridInfo(i).MatCentCode, vchData.VchDate, CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value), CDbl(0), CDbl(0)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value))
                GridCellEditCalculate(GrdTag_ListPriceMU, i, True)
            End If
            ' The reference group name and credit days are copied next. Val turns the days into a
            ' number from their leading digits, so "30 days" gives 30.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(i).GrdTag_RefGrpName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(i).GrdTag_RefGrpCreditDays)

            ' CDbl converts the notional amount and percentage to Double before they are stored in
            ' the cells.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(i).NotionalAmt)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(i).NotionalPer)

            ' The item serial number from the source voucher is kept on the row.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(i).ItemSerialNo

            ' Each grid row has a matching tran2 row keyed by FormID and SrNo. Main-grid rows use
            ' the 0-based row index (row 2 is SrNo 2), and consumed rows use the index plus 1000.
            ' The row is inserted only when missing, so loading again for the same FormID reuses
            ' the existing row.
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & i, 1)
            If rss_vchData2.RecordCount = 0 Then
                tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & i & " )"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
            ' This update has no SrNo filter. On each pass it sets BSunOtherNature to 0 on every
            ' tran2 row of this FormID, including consumed rows.
            tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' ItemAccountPost and AccPostName both get the code of the account named in the
            ' AccountPost cell, looked up by MasterName2Code with arguments 2 and 0.
            ' PerUnitSelection, UnitSelection and FreeUnit are all set to the main unit code,
            ' whatever units the grid shows. The unit codes and material centre come from
            ' vchData.GridInfo, not from the grid.
            tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value), 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value), 2, 0) & ", SubUnit = " & vchData.GridInfo(i).SubUnit & ", AltUnit = " & vchData.GridInfo(i).AltUnit & ", MainUnit = " & vchData.GridInfo(i).MainUnit & ", PerUnitSelection = " & vchData.GridInfo(i).MainUnit & ", UnitSelection = " & vchData.GridInfo(i).MainUnit & ", FreeUnit = " & vchData.GridInfo(i).MainUnit & ", MatCentCode = " & vchData.GridInfo(i).MatCentCode & " where SrNo = " & i & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' The cess and additional-cess posting values are taken from the grid cells and
            ' concatenated without quotes, so these cells must hold numeric values at this point.
            tmpQry_vchdata = "UPDATE tran2 SET AccPostTaxableNameCess = " & KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAccPost).Value & " , AccPostTaxableNameACess = " & KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAccPost).Value & "   where SrNo = " & i & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' NotionalCalculateOn comes from the shared GlobalTmpNotionalCalOn, which gives the
            ' same value for every row.
            tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & i & " and  FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' Update_GridValues runs for the Qty column only after the row's tran2 entry exists
            ' and has been updated.
            Update_GridValues(i, GrdTag_Qty, False, True, True, False)

            ' This is called after tmpUdtVchInfo(i) and the row's cells have been filled.
            InsertModifyGridAddFeildChanges(i)

            ' Making row i current is what the bin statements that follow depend on. They read
            ' KpGridW1.Grid.CurrentRow.Index, which now equals i, so this line must stay before
            ' them.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(0)

            ' Bin rows in VchBinItem are keyed by FormID and GridSrNo, where GridSrNo is the row
            ' index plus 1 (row 0 is GridSrNo 1). The old row is deleted and one fresh row is
            ' inserted each time.
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
            ' The insert has no column list, so the value order must match VchBinItem's column
            ' layout. The order is FormID, GridSrNo, 1, item code, material centre, the centre's
            ' default bin code, a second bin code, then quantity plus free quantity in main, alt
            ' and sub units, the net amount three times, and two zeros. For example, MainQty 10
            ' and FreeMU 2 store 12. With txtMatCent2 hidden, the second bin code is the centre's
            ' default bin again.
            If txtMatCent2.Visible = False Then
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else

                ' When txtMatCent2 is visible, the second bin code is looked up from vchData.Party
                ' instead of from the row's material centre.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

            End If

        Next i

        ' The second pass runs only after every row is on the grid. Each row is recalculated from
        ' its MainQty, its row settings are refreshed on the name column, and its additional-field
        ' changes are recorded again. Like the first pass it stops at the first ItemCode of 0, and
        ' j is simply a copy of j1.
        Dim j As Integer = 0
        Dim j1 As Integer = 0
        For j1 = 0 To 999

            j = j1

            If vchData.GridInfo(j1).ItemCode = 0 Then
                Exit For
            End If
            GridEditCalculate(GrdTag_MainQty, j, True)
            Call UpdateRowSetting(j, GrdTag_ItmName, 0)
            InsertModifyGridAddFeildChanges(j)
        Next j1

        ' Bill-sundry rows fill KpGridW2, up to 100 of them. The loop ends at once if GridBSInfo
        ' was never set, or at the first BSCode of 0.
        Dim k As Integer = 0
        For k = 0 To 99
            If IsNothing(vchData.GridBSInfo) Then Exit For

            If vchData.GridBSInfo(k).BSCode = 0 Then Exit For
            KpGridW2.Grid.Rows(k).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(k).BSundryName
            KpGridW2.Grid.Rows(k).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(k).Calculate
            KpGridW2.Grid.Rows(k).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(k).Percentage)
            KpGridW2.Grid.Rows(k).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(k).Calculate
            KpGridW2.Grid.Rows(k).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(k).BSType
            ' The amount uses the currency decimal places, and the two posting account values also
            ' pass through KPCurrencyFormat.
            KpGridW2.Grid.Rows(k).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(k).Amount, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW2.Grid.Rows(k).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(k).AccountPost)
            KpGridW2.Grid.Rows(k).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(k).AccountPartyPost)
            ' BSPerRs picks the suffix shown beside the rate: percentage gives %, per main
            ' quantity gives /MU, per alt quantity /AU and per sub quantity /SU. Any other value
            ' blanks both the suffix and the rate, so the row shows only its amount.
            If vchData.GridBSInfo(k).BSPerRs = GlobalConstant.BSFedAs_Percentage Then
                KpGridW2.Grid.Rows(k).Cells(GrdTag_BSPerRs).Value = "%"
            ElseIf vchData.GridBSInfo(k).BSPerRs = GlobalConstant.BSFedAs_PerMainQty Then
                KpGridW2.Grid.Rows(k).Cells(GrdTag_BSPerRs).Value = "/MU"
            ElseIf vchData.GridBSInfo(k).BSPerRs = GlobalConstant.BSFedAs_PerAltQty Then
                KpGridW2.Grid.Rows(k).Cells(GrdTag_BSPerRs).Value = "/AU"
            ElseIf vchData.GridBSInfo(k).BSPerRs = GlobalConstant.BSFedAs_PerSubQty Then
                KpGridW2.Grid.Rows(k).Cells(GrdTag_BSPerRs).Value = "/SU"
            Else
                KpGridW2.Grid.Rows(k).Cells(GrdTag_BSPerRs).Value = ""
                KpGridW2.Grid.Rows(k).Cells(GrdTag_BSAtRate).Value = ""
            End If
            ' The multi-currency amount, currency code, rate and after-bill-sundry adjustment are
            ' copied as loaded.
            KpGridW2.Grid.Rows(k).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(k).BS_MultiCurrency
            KpGridW2.Grid.Rows(k).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(k).BS_CurrCode
            KpGridW2.Grid.Rows(k).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(k).BS_CurrRate
            KpGridW2.Grid.Rows(k).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(k).BS_Adjustment

            ' Sundries with BS_NonAffectiveNature = 1 get a star after the 1-based row number in
            ' the row header; for example, k = 1 shows "2 *".
            If vchData.GridBSInfo(k).BS_NonAffectiveNature = 1 Then
                KpGridW2.Grid.Rows(k).HeaderCell.Value = (k + 1).ToString + " *".ToString
            End If
        Next k

        ' CallCmdTaxF4click runs once, after the item and bill-sundry grids are filled and before
        ' the consumed grid is built.
        CallCmdTaxF4click()


        ' The consumed grid is built only when GridInfoConsumed is an array; otherwise the whole
        ' block is skipped.
        If IsArray(vchData.GridInfoConsumed) = False Then

        Else

            ' cnt1 counts the filled consumed rows in the same way as cnt, and it is used only for
            ' the progress bar.
            Dim cnt1 As Integer = 0
            For cnt1 = 0 To 999
                If vchData.GridInfoConsumed(cnt1).ItemCode = 0 Then
                    Exit For
                End If
            Next
            Dim i1 As Integer = 0
            ' The consumed pass mirrors the main pass for KpGridConsumed, with the same stop rule,
            ' sign rules and formatting. It differs in three ways: work-table serial numbers are
            ' offset by 1000, Update_GridValues is not called, and the cess posting columns are
            ' not written to tran2.
            For i1 = 0 To 999
                If vchData.GridInfoConsumed(i1).ItemCode = 0 Then
                    Exit For
                End If
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(i1).ItemName
                ' Enabled picture boxes are pointed at the first consumed item's image, replacing
                ' the image set from the main grid's first item.
                If i1 = 0 And ItemImage.Enabled = True Then
                    ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ItmName).Value & ".jpg"


                End If
                If i1 = 0 And PictureBox1.Enabled = True Then
                    PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ItmName).Value & ".jpg"
                End If

                ' Progress uses the same scaling, i1 * 100 / cnt1; an empty first consumed row
                ' ends the loop before this division.
                KpBackScreen1.ProgBar.Visible = True
                KpBackScreen1.ProgBar.Value = i1 * 100 / cnt1
                Application.DoEvents()


                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_TrackingID).Value = vchData.GridInfoConsumed(i1).TrackID
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(i1).ItemAliasName
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(i1).ItemAlias
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(i1).AccPostName_name
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(i1).ItemPriceCategory
                ' The group cell shows the parent group name, found the same way as in the main
                ' grid.
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(i1).ItemCode))
                ' The free quantities follow the same two voucher-type groups: negated for the
                ' first group, shown as stored for the second.
                If (InventryVchtype = GlobalVariables.InventryVchtype.PurchaseChallan Or InventryVchtype = GlobalVariables.InventryVchtype.SaleChallan Or InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or _
                InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or InventryVchtype = GlobalVariables.InventryVchtype.JobReceived Or _
                InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or InventryVchtype = GlobalVariables.InventryVchtype.Order Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt) Then

                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeQty).Value = (vchData.GridInfoConsumed(i1).FreeMU * (-1))
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeMU).Value = (vchData.GridInfoConsumed(i1).FreeMU * (-1))
                ElseIf (InventryVchtype = GlobalVariables.InventryVchtype.Sales Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseReturn Or InventryVchtype = GlobalVariables.InventryVchtype.JobWorkReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Purchase Or _
                InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseOrder Or InventryVchtype = GlobalVariables.InventryVchtype.CreditNote Or InventryVchtype = GlobalVariables.InventryVchtype.SaleReturn) Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeQty).Value = (vchData.GridInfoConsumed(i1).FreeMU)
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeMU).Value = (vchData.GridInfoConsumed(i1).FreeMU)

                End If
                ' The conversion factors and list-price fields are copied with the same decimal
                ' settings as in the main grid.
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(i1).ListPriceAllUnit
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(i1).RatePerUnit
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(i1).BCN
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(i1).Para1
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(i1).Para2
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(i1).Para3
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(i1).Para4
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(i1).Para5

                ' FreeAU follows the same sign rule and is formatted with QtyDecimal.
                If InventryVchtype = GlobalVariables.InventryVchtype.PurchaseChallan Or InventryVchtype = GlobalVariables.InventryVchtype.SaleChallan Or InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or _
                 InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or InventryVchtype = GlobalVariables.InventryVchtype.JobReceived Or _
                 InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or InventryVchtype = GlobalVariables.InventryVchtype.Order Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt Then

                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).FreeAU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)

                ElseIf (InventryVchtype = GlobalVariables.InventryVchtype.Sales Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseReturn Or InventryVchtype = GlobalVariables.InventryVchtype.JobWorkReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Purchase Or _
                   InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseOrder Or InventryVchtype = GlobalVariables.InventryVchtype.CreditNote Or InventryVchtype = GlobalVariables.InventryVchtype.SaleReturn) Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                ' ConFTypeSU first holds the raw number and is replaced by a unit-pair label for
                ' types 0 to 3.
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(i1).ConFTypeSU
                If (InventryVchtype = GlobalVariables.InventryVchtype.PurchaseChallan Or InventryVchtype = GlobalVariables.InventryVchtype.SaleChallan Or InventryVchtype = GlobalVariables.InventryVchtype.JobReceived Or _
                InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or _
                InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or InventryVchtype = GlobalVariables.InventryVchtype.Order Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt) Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).FreeSU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf (InventryVchtype = GlobalVariables.InventryVchtype.Sales Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseReturn Or InventryVchtype = GlobalVariables.InventryVchtype.JobWorkReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Purchase Or _
                InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseOrder Or InventryVchtype = GlobalVariables.InventryVchtype.CreditNote Or InventryVchtype = GlobalVariables.InventryVchtype.SaleReturn) Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' Quantities and unit names are written before the Qty selection, which compares
                ' these names.
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(i1).GrdTag_UnitName
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(i1).MainUnitName
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(i1).AltUnitName
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(i1).SubUnitName
                ' Against a work order, the entry unit is forced to the main unit here as well, so
                ' Qty shows MainQty.
                If txtType2.TextBox1.Text = "Against Work Order" Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MainUnit).Value
                End If
                ' Qty shows the quantity in the unit named by the Unit cell, checked in the order
                ' main, alt, sub; FreeQty takes the free quantity in its own unit.
                If (InventryVchtype = GlobalVariables.InventryVchtype.PurchaseChallan Or InventryVchtype = GlobalVariables.InventryVchtype.SaleChallan Or InventryVchtype = GlobalVariables.InventryVchtype.JobReceived Or _
                InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or _
                InventryVchtype = GlobalVariables.InventryVchtype.Order Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt) Then
                    If KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).FreeQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(i1).FreeUnitName
                ElseIf (InventryVchtype = GlobalVariables.InventryVchtype.Sales Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseReturn Or InventryVchtype = GlobalVariables.InventryVchtype.JobWorkReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Purchase Or _
               InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseOrder Or InventryVchtype = GlobalVariables.InventryVchtype.CreditNote Or InventryVchtype = GlobalVariables.InventryVchtype.SaleReturn) Then
                    If KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(i1).FreeUnitName
                End If
                ' The same unit-pair labels as in the main grid: ConFTypeAU 0 gives Alt/Main and 1
                ' gives Main/Alt, while ConFTypeSU 0 to 3 pair the sub unit with the alt or main
                ' unit.
                If vchData.GridInfoConsumed(i1).ConFTypeAU = 0 Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MainUnit).Value
                End If
                If vchData.GridInfoConsumed(i1).ConFTypeAU = 1 Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AltUnit).Value
                End If
                If vchData.GridInfoConsumed(i1).ConFTypeSU = 0 Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AltUnit).Value
                End If
                If vchData.GridInfoConsumed(i1).ConFTypeSU = 1 Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SubUnit).Value
                End If
                If vchData.GridInfoConsumed(i1).ConFTypeSU = 2 Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MainUnit).Value
                End If
                If vchData.GridInfoConsumed(i1).ConFTypeSU = 3 Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SubUnit).Value
                End If
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(i1).ItemDisStrature
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(i1).ItemMarkStrature
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(i1).MatCentName
                ' The additional numeric fields come from Info(0) only, and only when that array
                ' exists for index i1.
                If IsArray(udtAddFieldMultiple_Details(i1).Info) Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(i1).Info(0).AddfldNumber1
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(i1).Info(0).AddfldNumber2
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(i1).Info(0).AddfldNumber3
                End If

                ' The free quantities in all three units are rewritten and formatted; these are
                ' the cell values later added into the consumed bin row.
                If (InventryVchtype = GlobalVariables.InventryVchtype.PurchaseChallan Or InventryVchtype = GlobalVariables.InventryVchtype.SaleChallan Or InventryVchtype = GlobalVariables.InventryVchtype.JobReceived Or _
                InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or _
                InventryVchtype = GlobalVariables.InventryVchtype.Order Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt) Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).FreeMU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).FreeAU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).FreeSU * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf (InventryVchtype = GlobalVariables.InventryVchtype.Sales Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseReturn Or InventryVchtype = GlobalVariables.InventryVchtype.JobWorkReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Purchase Or _
                    InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseOrder Or InventryVchtype = GlobalVariables.InventryVchtype.CreditNote Or InventryVchtype = GlobalVariables.InventryVchtype.SaleReturn) Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i1).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                ' The additional fields and descriptions go into tmpUdtVchInfo at index i1, with
                ' Desc1 to Desc20 in ItemDesc(0) to ItemDesc(19).
                tmpUdtVchInfo(i1).AddFld = vchData.GridInfoConsumed(i1).AddFld
                tmpUdtVchInfo(i1).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(i1).Desc1
                tmpUdtVchInfo(i1).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(i1).Desc2
                tmpUdtVchInfo(i1).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(i1).Desc3
                tmpUdtVchInfo(i1).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(i1).Desc4
                tmpUdtVchInfo(i1).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(i1).Desc5
                tmpUdtVchInfo(i1).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(i1).Desc6
                tmpUdtVchInfo(i1).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(i1).Desc7
                tmpUdtVchInfo(i1).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(i1).Desc8
                tmpUdtVchInfo(i1).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(i1).Desc9
                tmpUdtVchInfo(i1).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(i1).Desc10
                tmpUdtVchInfo(i1).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(i1).Desc11
                tmpUdtVchInfo(i1).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(i1).Desc12
                tmpUdtVchInfo(i1).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(i1).Desc13
                tmpUdtVchInfo(i1).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(i1).Desc14
                tmpUdtVchInfo(i1).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(i1).Desc15
                tmpUdtVchInfo(i1).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(i1).Desc16
                tmpUdtVchInfo(i1).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(i1).Desc17
                tmpUdtVchInfo(i1).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(i1).Desc18
                tmpUdtVchInfo(i1).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(i1).Desc19
                tmpUdtVchInfo(i1).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(i1).Desc20
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(i1).Para1
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(i1).Para2
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(i1).Para3
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(i1).Para4
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(i1).Para5
                ' The net amount uses the currency decimal places, and the GST values use the
                ' default currency format.
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).IGSTPer)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).CGSTPer)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).SGSTPer)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).IGSTAmt)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).CGSTAmt)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).SGSTAmt)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).ListPriceAU)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).ListPriceSU)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Discount1)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Discount2)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Discount3)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Discount4)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Discount5)

                'Cell Structure Decimal
                discountDecimalsetting(i1)

                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).DisAmt1)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).DisAmt2)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).DisAmt3)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).DisAmt4)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).DisAmt5)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)


                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Markamt1)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Markamt2)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Markamt3)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Markamt4)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).Markamt5)

                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).TotalDiscount)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).TotalMarkup)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).IGSTAmt)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).CGSTAmt)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).SGSTAmt)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).ItemMRP)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(i1).PerUnitSelectionName
                ' RatePerUnit uses three separate If tests here instead of an ElseIf chain, and
                ' KPCurrencyFormat without ItemPriceDecimal. When two unit names are equal, the
                ' last matching unit's list price wins.
                If KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ListPriceMU).Value)
                End If
                If KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ListPriceAU).Value)
                End If
                If KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ListPriceSU).Value)
                End If
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(i1).TotalDiscount
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(i1).AfterDiscount
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(i1).TotalMarkup

                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i1).AmtBeforeTax)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(i1).TaxAmt
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(i1).HSNCode
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(i1).TaxType
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(i1).Saleman1
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(i1).Saleman2
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(i1).Saleman3
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(i1).SalemanMode1
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(i1).SalemanMode2
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(i1).SalemanMode3
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(i1).SalemanPer1
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(i1).SalemanPer2
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(i1).SalemanPer3
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(i1).SalemanAmt1
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(i1).SalemanAmt2
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(i1).SalemanAmt3
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(i1).SpcSalemanApplied1
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(i1).SpcSalemanApplied2
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(i1).SpcSalemanApplied3


                ' The TaxType label comes from udtInventryGridDetails(i1): 0 Exempt, 1 Zero Rated,
                ' 2 Nil Rated, 3 Non GST, 4 Taxable; any other value keeps the loaded value.
                If udtInventryGridDetails(i1).TaxType = 0 Then

                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_TaxType).Value = "Exempt"

                ElseIf udtInventryGridDetails(i1).TaxType = 1 Then

                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_TaxType).Value = "Zero Rated"

                ElseIf udtInventryGridDetails(i1).TaxType = 2 Then

                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_TaxType).Value = "Nil Rated"

                ElseIf udtInventryGridDetails(i1).TaxType = 3 Then

                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_TaxType).Value = "Non GST"

                ElseIf udtInventryGridDetails(i1).TaxType = 4 Then

                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_TaxType).Value = "Taxable"

                End If

                ' The multi-currency amounts, currency code and rate also come from
                ' udtInventryGridDetails(i1).
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(i1).AmtBeforTax_MultiCurr
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(i1).IGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(i1).CessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(i1).ACessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(i1).CGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(i1).SGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(i1).TaxAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(i1).NetAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(i1).CurrencyCode
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(i1).CurrencyRate
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(i1).DiscountAccount1
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(i1).DiscountAccount2
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(i1).DiscountAccount3
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(i1).DiscountAccount4
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(i1).DiscountAccount5

                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(i1).MarkupAccount1
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(i1).MarkupAccount2
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(i1).MarkupAccount3
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(i1).MarkupAccount4
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(i1).MarkupAccount5

                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(i1).DiscountAmount1
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(i1).DiscountAmount2
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(i1).DiscountAmount3
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(i1).DiscountAmount4
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(i1).DiscountAmount5

                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(i1).MarkupAmount1
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(i1).MarkupAmount2
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(i1).MarkupAmount3
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(i1).MarkupAmount4
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(i1).MarkupAmount5

                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(i1).ItemOrginalTaxCategory_IGST
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(i1).ItemOrginalTaxCategory_CGST
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(i1).ItemOrginalTaxCategory_SGST

                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(i1).AccPostTax_IGST
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(i1).AccPostTax_CGST
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(i1).AccPostTax_SGST

                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(i1).ItemAfterBSundryAdjustment
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(i1).ItemMultiPriceLst

                ' Unlike the main grid, there is no reset to 0 for a single-entry list or for -10.
                ' The stored index is applied whenever it is below the list count.
                If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And _
               txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then

                    If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(i1).ItemMultiPriceLst Then
                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(i1).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(i1).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                End If


                ' For Production against an indent, the consumed row's list price comes from
                ' ItemCosting in the same way. The recalculation call here passes row 0 and False
                ' as its last argument.
                If InventryVchtype = GlobalVariables.InventryVchtype.Production And txtType2.TextBox1.Text = "Against Indent" Then
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(i1).ItemCode, vchData.GridInfoConsumed(i1).MatCentCode, vchData.VchDate, CDbl(KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_Qty).Value), CDbl(0), CDbl(0)), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ListPriceMU).Value))
                    GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                End If

                ' The reference group, credit days (through Val), notional values and item serial
                ' number are copied as in the main grid.
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(i1).GrdTag_RefGrpName
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(i1).GrdTag_RefGrpCreditDays)

                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(i1).NotionalAmt)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(i1).NotionalPer)
                KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(i1).ItemSerialNo
                ' Consumed rows use tran2 SrNo equal to the row index plus 1000; for example,
                ' consumed row 2 is SrNo 1002. This keeps them apart from main rows 0 to 999 of
                ' the same FormID.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & i1 + 1000, 1)
                If rss_vchData2.RecordCount = 0 Then
                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & i1 + 1000 & " )"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
                ' BSunOtherNature is reset again across all tran2 rows of this FormID.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' The account code and unit codes are written exactly as for main rows, with
                ' PerUnitSelection, UnitSelection and FreeUnit all set to the main unit code.
                tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(CStr(KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AccountPost).Value), 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(CStr(KpGridConsumed.Grid.Rows(i1).Cells(GrdTag_AccountPost).Value), 2, 0) & ", SubUnit = " & vchData.GridInfoConsumed(i1).SubUnit & ", AltUnit = " & vchData.GridInfoConsumed(i1).AltUnit & ", MainUnit = " & vchData.GridInfoConsumed(i1).MainUnit & ", PerUnitSelection = " & vchData.GridInfoConsumed(i1).MainUnit & ", UnitSelection = " & vchData.GridInfoConsumed(i1).MainUnit & ", FreeUnit = " & vchData.GridInfoConsumed(i1).MainUnit & ", MatCentCode = " & vchData.GridInfoConsumed(i1).MatCentCode & " where SrNo = " & i1 + 1000 & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & i1 + 1000 & " and    FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' UpdateRowSetting_Consumed runs here for each row and again in the second
                ' consumed pass.
                UpdateRowSetting_Consumed(i1, GrdTag_ItmName, 0)

                Call InsertModifyGridAddFeildChanges(i1)

                ' The consumed grid's current row is set to i1 because the bin statements that
                ' follow read CurrentRow.Index.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(i1).Cells(0)

                ' Consumed bin rows use GridSrNo equal to the row index plus 1001; for example,
                ' consumed row 0 is 1001, one above its tran2 SrNo of 1000, just as main rows sit
                ' one above theirs.
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)
                ' The column layout matches the main-grid insert. The second bin code comes from
                ' the material centre, or from vchData.Party when txtMatCent2 is visible.
                If txtMatCent2.Visible = False Then
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

                End If

            Next i1
            Dim j2 As Integer = 0
            ' The second consumed pass recalculates each filled row from MainQty and refreshes its
            ' settings, after all rows are on the grid. It stops at an empty item-name cell or an
            ' ItemCode of 0, whichever comes first.
            j1 = 0

            For j1 = 0 To 999


                j2 = j1

                If KpGridConsumed.Grid.Rows(j1).Cells(GrdTag_ItmName).Value = Nothing Then
                    Exit For
                End If
                If vchData.GridInfoConsumed(j1).ItemCode = 0 Then
                    Exit For
                End If
                GridEditCalculate_Consumed(GrdTag_MainQty, j2, True)
                Call UpdateRowSetting_Consumed(j2, GrdTag_ItmName, 0)
            Next j1

        End If

        ' The total labels use the same two voucher-type groups. The first negates stored totals
        ' for display, so a stored lblQty of -10 shows as 10, and the second shows them as stored.
        ' lblAmt is not negated in either group, and lblNetTotal is set for every type.
        If InventryVchtype = GlobalVariables.InventryVchtype.PurchaseChallan Or InventryVchtype = GlobalVariables.InventryVchtype.SaleChallan Or InventryVchtype = GlobalVariables.InventryVchtype.JobReceived Or _
            InventryVchtype = GlobalVariables.InventryVchtype.WorkOrder Or InventryVchtype = GlobalVariables.InventryVchtype.MaterialConsumed Or InventryVchtype = GlobalVariables.InventryVchtype.Production Or InventryVchtype = GlobalVariables.InventryVchtype.JobIssue Or _
            InventryVchtype = GlobalVariables.InventryVchtype.Order Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt Then

            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            ' With free quantity enabled, the first group shows quantity and free quantity as two
            ' numbers joined by +; for example, stored -10 and -2 give 10+2.
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If

            ' lblAllQty is hidden unless alt units are enabled. With sub units also enabled it
            ' shows both, for example (AU: 5 SU: 20).
            lblAllQty.Visible = False
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * (-1), GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If


            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * (-1), GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " " & "SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * (-1), GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf (InventryVchtype = GlobalVariables.InventryVchtype.Sales Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseReturn Or InventryVchtype = GlobalVariables.InventryVchtype.JobWorkReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Purchase Or _
           InventryVchtype = GlobalVariables.InventryVchtype.MaterialReceipt Or InventryVchtype = GlobalVariables.InventryVchtype.Receipt_Debit_Credit_Note Or InventryVchtype = GlobalVariables.InventryVchtype.PurchaseOrder Or InventryVchtype = GlobalVariables.InventryVchtype.CreditNote Or InventryVchtype = GlobalVariables.InventryVchtype.SaleReturn) Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ' In the second group the free quantity is added into one figure instead; for example,
            ' 10 and 2 show as 12.
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty + vchData.FormsTotalLabels.lblFreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            lblAllQty.Visible = False
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If


            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " " & "SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If

            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        End If

        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ' The sale type is reloaded and OnEnterSTPT_Type is called for every voucher type,
        ' including Production, which was skipped earlier. Its effects therefore apply after both
        ' grids are filled.
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
        Call OnEnterSTPT_Type()

        ' InsertModifyGST_Info runs before the tax and total refresh that follows.
        InsertModifyGST_Info()


        ' Totals and GST are recomputed in alternating calls, before and after recbillsun(0, 0),
        ' so the final UpdateGSTTax and UpdateFormTotalLabel run after recbillsun has finished.
        ' Keep this order when adding steps that change item or sundry amounts.
        UpdateFormTotalLabel(True)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)

        recbillsun(0, 0)

        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)

        ' Both grids end with row 0, first cell current, the consumed grid first and then the main
        ' grid, so each grid needs at least one row.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(0).Cells(0)
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)

    End Sub
#End Region


End Class
