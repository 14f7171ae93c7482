' Fills an inventory voucher form from one or more referenced documents. It picks a loader from
' the adjust type, the voucher type and the texts in txtType2 and txtMode, then copies the
' returned salesman, billing and sale type data into vchData and into the shared MasterStuctures
' structures. It then fills three grids: the main item grid KpGridW1, the bill sundry grid
' KpGridW2 and the consumed item grid KpGridConsumed. For each item row it also writes a tran2 row
' and a VchBinItem row keyed by FormID, so later recalculation can read units, accounts and bin
' quantities per row. The order is: fill each row, recalculate each row after all rows exist, load
' bill sundries, load consumed rows, and finally run the shared total and tax recalculation chain.
Imports GALRAZO
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The comma-separated code list and the optional reference, item serial and parameter strings
    ''' are passed unchanged to whichever loader is chosen below. All results land in vchData and in
    ''' the form's grids and labels rather than in a return value. The grids must already hold
    ''' enough rows, because rows are addressed by index and never added here.
    ''' </summary>
    Private Sub LoadPendingVchData_OpenJobOrder(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")
        ' Split on commas gives one element per code, so "12,15" yields two elements and a string
        ' with no comma yields one.
        Dim arrcod() As String = Split(PendingVchCode, ",") 'used in place of VchCode
        ' The item serial list is split the same way, by commas, one element per serial.
        Dim arrsrno() As String = Split(PendingItemSrno, ",")
        ' Holds whatever header, item grid, consumed grid and bill sundry data the chosen loader
        ' returns; every section after the dispatch reads it directly or through the copies made
        ' into vchData.
        Dim UdttmpVchData As InventryVoucherUDT.TranSaleVchHeaderDetails 'Create a variable for Holding Details
        ' The dispatch is one If/ElseIf chain, so the first match wins. All RectypeAdjustID tests
        ' come before the text tests on txtType2, so a recognised adjust value always overrides
        ' what the type box shows. The Others loader gets an empty last argument, while the
        ' form-level loaders get FormID instead.
        If vchData.RectypeAdjustID = 1 Then
            ' Adjust value 1 is forwarded unchanged as the fourth argument, alongside the raw
            ' reference, serial and parameter strings.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 1, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf InventryVchtype = 8 And vchData.RectypeAdjustID = 50 Then
            ' Voucher type 8 with adjust value 50 is tested before the general 50 branch, so only
            ' that pair reaches this loader; every other voucher type with 50 falls through to the
            ' next branch.
            UdttmpVchData = LoadPendingSaleInvVch_ref_12Jan_DLL(PendingVchCode,
                                                          InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 50 Then
            ' Adjust values 50 and 52 call the same loader, and the adjust value itself goes in as
            ' the fourth argument together with FormID.
            UdttmpVchData = LoadPendingSaleInvVch_ref_OpenJobOrder2_DLL(PendingVchCode,
                                                          InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 52 Then
            ' Same loader as the 50 branch; only the forwarded adjust value differs.
            UdttmpVchData = LoadPendingSaleInvVch_ref_OpenJobOrder2_DLL(PendingVchCode,
                                                          InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 2 Then
            ' From here to the 41 branches, each adjust value in the list (2, 45, 16, 17, 3, 5)
            ' goes to the Others loader with that same number as the fourth argument.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 2, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf vchData.RectypeAdjustID = 45 Then
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 45, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = 16 Then
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 16, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = 17 Then
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 17, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = 3 Then
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 3, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = 5 Then
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf vchData.RectypeAdjustID = 41 And InventryVchtype = 11 Then
            ' Adjust value 41 splits by voucher type: types 11, 4, 5 and 8 use the work-order
            ' loader with FormID, and any other voucher type falls to the Others loader further
            ' down.
            UdttmpVchData = LoadPendingSaleInvVch_ref_Workorder_DLL(PendingVchCode,
                                                                    InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 41 And InventryVchtype = 4 Then
            UdttmpVchData = LoadPendingSaleInvVch_ref_Workorder_DLL(PendingVchCode,
                                                                    InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 41 And InventryVchtype = 5 Then
            UdttmpVchData = LoadPendingSaleInvVch_ref_Workorder_DLL(PendingVchCode,
                                                                    InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 41 And InventryVchtype = 8 Then

            ' For voucher type 8 the main data comes from the work-order loader, exactly as for
            ' types 11, 4 and 5.
            UdttmpVchData = LoadPendingSaleInvVch_ref_Workorder_DLL(PendingVchCode,
                                                                   InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
            ' A second header is declared only inside this branch, so it exists only while this
            ' branch runs.
            Dim UdttmpVchData2 As InventryVoucherUDT.TranSaleVchHeaderDetails
            ' The consumed work-order loader is called with the same arguments. Its result goes to
            ' UdttmpVchData2, which is local to this branch; the grid copies below read only
            ' UdttmpVchData.
            UdttmpVchData2 = LoadPendingSaleInvVch_ref_Consumd_Workorder_DLL(PendingVchCode,
                                                                   InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 41 Then
            ' This is the fallback for adjust value 41 with any voucher type not listed above.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                                 InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf vchData.RectypeAdjustID = 18 Then
            ' Adjust values 18 and 21 go to the Others loader with their own number.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 18, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = 21 Then
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 21, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Quote" Then
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf txtType2.TextBox1.Text = "Against Open Quote" Then
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Requisition" Then
            ' Requisition is sent as 38 here. The purchase challan requisition branch further down
            ' would send 15.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 38, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Indent" Then
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 37, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Production Order" Then
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 39, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Order" Then

        ElseIf txtType2.TextBox1.Text = "Against Open Order" Then

        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 9 Or InventryVchtype = 3) Then
            ' "Against Challan" is split by voucher type: types 9 and 3 send 8, types 2 and 10
            ' send 25, and any other voucher type also sends 8 through the last challan branch.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 8, PendingItemSrno, PendingRefCode, ParaSrno, "")
            '8 used in receive after challan
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 2 Or InventryVchtype = 10) Then
            ' Voucher types 2 and 10 are the only challan case that sends 25.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 25, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against Challan" Then
            ' This catches challans for voucher types not named in the two branches above.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 8, PendingItemSrno, PendingRefCode, ParaSrno, "")
            '8 used in receive after challan
        ElseIf txtType2.TextBox1.Text = "Against RGP In" Then
            ' "Against RGP In" sends 23 and "Against RGP Out" sends 6, whatever the voucher type.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 23, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf txtType2.TextBox1.Text = "Against RGP Out" Then
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 6, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtType2.TextBox1.Text = "Challan Reversal" Then
            ' "Challan Reversal" sends 16 for voucher types 4 and 39 and sends 17 for type 11.
            ' Other voucher types with this text load nothing here.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 16, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf InventryVchtype = 11 And txtType2.TextBox1.Text = "Challan Reversal" Then
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 17, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf InventryVchtype = 11 And txtMode.TextBox1.Text = "Sales Challan" And (txtType2.TextBox1.Text = "Against Order" Or txtType2.TextBox1.Text = "Against Open Order") Then
            ' These branches combine the voucher type, the mode text in txtMode and the type text.
            ' Sales Challan on type 11 with either order text sends 4.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Purchase Challan" And (txtType2.TextBox1.Text = "Against Order" Or txtType2.TextBox1.Text = "Against Open Order") Then
            ' Purchase Challan on types 4 or 39 with either order text also sends 4, the same
            ' number as the sales side.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf InventryVchtype = 11 And txtMode.TextBox1.Text = "Sales Challan" And txtType2.TextBox1.Text = "Against Quote" Then
            ' A quote on a Sales Challan sends 5, the same value the plain quote branches use.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Purchase Challan" And txtType2.TextBox1.Text = "Against Quote" Then
            ' A quote on a Purchase Challan likewise sends 5.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Purchase Challan" And txtType2.TextBox1.Text = "Against Requisition" Then
            ' A requisition on a Purchase Challan sends 15.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 15, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Received after Job Work" And (txtType2.TextBox1.Text = "Against Job Order") Then
            ' Mode "Received after Job Work" with "Against Job Order" on types 4 or 39 sends 20.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 20, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf (InventryVchtype = 39) And txtType2.TextBox1.Text = "Jobwork Transfer" And (txtType2.TextBox1.Text = "Against Job Order") Then
            ' Voucher type 39 with these type texts sends 4.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                          InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf InventryVchtype = 11 And txtMode.TextBox1.Text = "Issued after Job Work" And (txtType2.TextBox1.Text = "Against Job Order") Then
            ' Mode "Issued after Job Work" with "Against Job Order" on type 11 sends 4.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                         InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf InventryVchtype = 2 And txtType2.TextBox1.Text = "Against Job Work" Then
            ' "Against Job Work" sends 29 for voucher type 2 and 12 for voucher type 9.
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                         InventryVchtype, ModVchCode, 29, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf InventryVchtype = 9 And txtType2.TextBox1.Text = "Against Job Work" Then
            UdttmpVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode,
                                                         InventryVchtype, ModVchCode, 12, PendingItemSrno, PendingRefCode, ParaSrno, "")
        End If

        ' The three arrays drive the rest of the method. GridInfo feeds the main grid,
        ' GridInfoConsumed the consumed grid and GridBSInfo the bill sundry grid, and each section
        ' below is skipped when its array is not an array.
        vchData.GridInfo = UdttmpVchData.GridInfo
        vchData.GridInfoConsumed = UdttmpVchData.GridInfoConsumed
        vchData.GridBSInfo = UdttmpVchData.GridBSInfo

        ' Salesman details are read from the shared MasterStuctures.udtVchSalemanDetail, not from
        ' the returned header. There are three slots, each with a flag, name, mode, commission
        ' rate and commission amount.
        vchData.udtSalesman.SpecifySalesman1 = MasterStuctures.udtVchSalemanDetail.SpecifySalesman1
        vchData.udtSalesman.SalesmanName1 = MasterStuctures.udtVchSalemanDetail.SalesmanName1
        vchData.udtSalesman.Mode1 = MasterStuctures.udtVchSalemanDetail.Mode1
        vchData.udtSalesman.Commission1 = MasterStuctures.udtVchSalemanDetail.Commission1
        vchData.udtSalesman.CommissionAmt1 = MasterStuctures.udtVchSalemanDetail.CommissionAmt1

        ' This is the second salesman slot, copied field by field the same way.
        vchData.udtSalesman.SpecifySalesman2 = MasterStuctures.udtVchSalemanDetail.SpecifySalesman2
        vchData.udtSalesman.SalesmanName2 = MasterStuctures.udtVchSalemanDetail.SalesmanName2
        vchData.udtSalesman.Mode2 = MasterStuctures.udtVchSalemanDetail.Mode2
        vchData.udtSalesman.Commission2 = MasterStuctures.udtVchSalemanDetail.Commission2
        vchData.udtSalesman.CommissionAmt2 = MasterStuctures.udtVchSalemanDetail.CommissionAmt2

        ' This is the third salesman slot.
        vchData.udtSalesman.SpecifySalesman3 = MasterStuctures.udtVchSalemanDetail.SpecifySalesman3
        vchData.udtSalesman.SalesmanName3 = MasterStuctures.udtVchSalemanDetail.SalesmanName3
        vchData.udtSalesman.Mode3 = MasterStuctures.udtVchSalemanDetail.Mode3
        vchData.udtSalesman.Commission3 = MasterStuctures.udtVchSalemanDetail.Commission3
        vchData.udtSalesman.CommissionAmt3 = MasterStuctures.udtVchSalemanDetail.CommissionAmt3

        ' The sale or purchase type code comes from the loaded header. It is shown by name and
        ' used to load the sale type master into STypes.
        vchData.SalePurType = UdttmpVchData.SalePurType
        ' MasterCode2Name turns the stored code into the display name placed in the sale type box.
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        ' STypes is loaded here and again near the end, after the grids are filled.
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
        ' Voucher type 5 skips the sale type handler at this point. The handler still runs for
        ' every type after the grids are filled.
        If InventryVchtype <> 5 Then
            Call OnEnterSTPT_Type()
        End If
        ' Billing details are copied field by field from the loaded header into vchData.
        vchData.udtBillingDetail.AadharNo = UdttmpVchData.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = UdttmpVchData.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = UdttmpVchData.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = UdttmpVchData.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = UdttmpVchData.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = UdttmpVchData.udtBillingDetail.EmailName

        ' This continues the same copy: the remaining billing fields, taken from the loaded
        ' header.
        vchData.udtBillingDetail.GSTReportBasis = UdttmpVchData.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = UdttmpVchData.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = UdttmpVchData.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = UdttmpVchData.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = UdttmpVchData.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = UdttmpVchData.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = UdttmpVchData.udtBillingDetail.TypeDealer

        ' The billing details are mirrored into the shared GST report structure. This runs after
        ' the copy into vchData, so both hold the same values.
        MasterStuctures.udtVchGSTReportDetail.AadharNo = vchData.udtBillingDetail.AadharNo
        MasterStuctures.udtVchGSTReportDetail.Add1 = vchData.udtBillingDetail.Add1
        MasterStuctures.udtVchGSTReportDetail.Add2 = vchData.udtBillingDetail.Add2
        MasterStuctures.udtVchGSTReportDetail.Add3 = vchData.udtBillingDetail.Add3
        MasterStuctures.udtVchGSTReportDetail.Add4 = vchData.udtBillingDetail.Add4
        MasterStuctures.udtVchGSTReportDetail.EmailName = vchData.udtBillingDetail.EmailName
        MasterStuctures.udtVchGSTReportDetail.GSTReportBasis = vchData.udtBillingDetail.GSTReportBasis
        ' The tax registration, PAN, mobile, party, state and dealer type fields are mirrored the
        ' same way.
        MasterStuctures.udtVchGSTReportDetail.GSTTin = vchData.udtBillingDetail.GSTTin
        MasterStuctures.udtVchGSTReportDetail.ITPan = vchData.udtBillingDetail.ITPan
        MasterStuctures.udtVchGSTReportDetail.MobileNo = vchData.udtBillingDetail.MobileNo
        MasterStuctures.udtVchGSTReportDetail.PartyName = vchData.udtBillingDetail.PartyName
        MasterStuctures.udtVchGSTReportDetail.StateName = vchData.udtBillingDetail.StateName
        MasterStuctures.udtVchGSTReportDetail.TypeDealer = vchData.udtBillingDetail.TypeDealer

        ' A single flag is reused for every equality test below. Each test overwrites it, so only
        ' the test just before an If matters.
        Dim isMatch As Boolean
        ' When no main item array came back, the main grid, the bill sundry grid and the tax
        ' handler call at the end of this block are all skipped.
        If Not IsArray(vchData.GridInfo) Then
        Else

            ' These locals are shared by the loops in this block; the loops use i, k, l, RowIndex
            ' and Rw1.
            Dim m, i, j, k, l, o, Rw, x, y, RowIndex As Integer
            Dim tmpval As String

            ' The counting pass stops at the first row whose ItemCode is 0, so i ends as the
            ' number of items. For codes 101, 102, 0, i ends at 2. If no zero appears in slots 0
            ' to 999, i ends at 1000, so the array needs a zero-coded entry or at least 1000
            ' slots.
            i = 0
            For i = 0 To 999
                If vchData.GridInfo(i).ItemCode = 0 Then
                    Exit For
                End If
            Next
            k = 0
            ' The main fill loop ends on the same zero-code rule and writes into row k of
            ' KpGridW1. The grid must already have at least as many rows as there are items.
            For k = 0 To 999
                If vchData.GridInfo(k).ItemCode = 0 Then
                    Exit For
                End If
                ' The item name is written first because the image path just below and the account
                ' lookup later read it back from the cell.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItmName).Value = vchData.GridInfo(k).ItemName
                ' Only the first item sets the picture. The path is the configured image folder
                ' plus the item name and ".jpg", so an item named Bolt gives "<folder>\Bolt.jpg".
                If k = 0 And ItemImage.Enabled = True Then
                    ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(k).Cells(GrdTag_ItmName).Value & ".jpg"
                End If
                ' The second picture box gets the same path when it is enabled.
                If k = 0 And PictureBox1.Enabled = True Then
                    PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(k).Cells(GrdTag_ItmName).Value & ".jpg"
                End If
                ' Progress is k times 100 divided by the count i. With 4 items the bar shows 0,
                ' 25, 50 and 75, and it never reaches 100 inside the loop. When the list is empty
                ' the loop exits at k = 0 before this division runs.
                KpBackScreen1.ProgBar.Visible = True
                KpBackScreen1.ProgBar.Value = ((k * 100) / (i))
                ' DoEvents lets the bar repaint during the long loop. It also lets other queued UI
                ' events run in the middle of the load.
                System.Windows.Forms.Application.DoEvents()
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(k).ItemAliasName
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Alias).Value = vchData.GridInfo(k).ItemAlias
                KpGridW1.Grid.Rows(k).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(k).AccPostName_name

                KpGridW1.Grid.Rows(k).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(k).ItemPriceCategory

                ' The group column shows the name of the item's parent group, found by turning the
                ' item code into its parent group code and that code into a name.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(k).ItemCode))

                ' The free quantity sign depends on the voucher type. Types 9, 11, 40, 41, 5, 31,
                ' 12, 26 and 10 show the stored value negated, so a stored -2 shows as 2. Types 2,
                ' 32, 8, 6, 4, 39, 13, 27 and 3 show it as stored, and any other type leaves these
                ' cells untouched.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then 'Add Challan for Reversal Logic
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = (vchData.GridInfo(k).FreeMU * -1)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = (vchData.GridInfo(k).FreeMU * -1)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = (vchData.GridInfo(k).FreeMU)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = (vchData.GridInfo(k).FreeMU)
                End If
                ' Conversion factors use the alternate and sub unit decimal settings, not the main
                ' quantity decimals.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(k).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(k).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ' List price for all units and rate per unit are written raw here; the rate is
                ' replaced further down by a formatted list price chosen from the per-unit
                ' selection.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(k).ListPriceAllUnit
                KpGridW1.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(k).RatePerUnit
                KpGridW1.Grid.Rows(k).Cells(GrdTag_BCN).Value = vchData.GridInfo(k).BCN
                ' Para1 to Para5 are written here and written again with the same values after the
                ' description copy.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para1).Value = vchData.GridInfo(k).Para1

                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para2).Value = vchData.GridInfo(k).Para2
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para3).Value = vchData.GridInfo(k).Para3
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para4).Value = vchData.GridInfo(k).Para4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para5).Value = vchData.GridInfo(k).Para5
                ' The free alternate quantity follows the same sign rule as the free main
                ' quantity, but uses the main quantity decimal setting.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(k).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                ' The raw conversion type number is written first. When it is 0 to 3, it is
                ' replaced below by a unit pair label.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(k).ConFTypeSU
                ' The free sub unit quantity follows the same two voucher type groups; negated for
                ' the first group.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                ' List price per main unit uses the item price decimal setting; the rate per unit
                ' selection below reads it back from this cell.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(k).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' Main, alternate and sub quantities are never negated; only the free quantities
                ' change sign by voucher type.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(k).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(k).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(k).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                ' The unit names are needed before the Qty cell below, because the quantity is
                ' chosen by comparing these names.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = vchData.GridInfo(k).GrdTag_UnitName
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(k).MainUnitName
                KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(k).AltUnitName
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(k).SubUnitName

                ' On "Against Work Order" the selected unit is forced to the main unit, so the Qty
                ' cell below always takes MainQty.
                If txtType2.TextBox1.Text = "Against Work Order" Then

                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value
                End If

                ' Qty takes the stored quantity for whichever unit name matches the selected unit,
                ' each with its own decimal setting. If the unit is "Box" and AltUnit is "Box",
                ' Qty gets AltQty with the alternate decimals. If no name matches, Qty is left as
                ' it was.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    If KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If

                    ' In this group the free quantity is negated, while the Qty cell above keeps
                    ' the stored sign.
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(k).FreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(k).FreeUnitName
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    If KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If

                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(k).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(k).FreeUnitName
                End If
                ' Conversion type 0 labels the pair as alternate over main and type 1 as main over
                ' alternate. With main "Kg" and alternate "Box", type 0 gives "Box/Kg".
                isMatch = vchData.GridInfo(k).ConFTypeAU = 0
                If isMatch Then KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value
                isMatch = vchData.GridInfo(k).ConFTypeAU = 1
                If isMatch Then KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value

                ' Sub unit conversion types map to four labels: 0 is sub/alt, 1 is alt/sub, 2 is
                ' sub/main and 3 is main/sub. Other values keep the raw number written earlier.
                isMatch = vchData.GridInfo(k).ConFTypeSU = 0
                If isMatch Then KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value
                isMatch = vchData.GridInfo(k).ConFTypeSU = 1
                If isMatch Then KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value
                isMatch = vchData.GridInfo(k).ConFTypeSU = 2
                If isMatch Then KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value
                isMatch = vchData.GridInfo(k).ConFTypeSU = 3
                If isMatch Then KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value

                ' The discount and markup structure names are copied as loaded.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(k).ItemDisStrature
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(k).ItemMarkStrature

                ' The material centre name is shown here, while its code is stored in tran2 and
                ' VchBinItem further down.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MC).Value = vchData.GridInfo(k).MatCentName
                ' Additional field numbers come from the first entry of the row's
                ' udtAddFieldMultiple_Details, and only when that row's Info is an array;
                ' otherwise the three cells keep their previous contents.
                isMatch = IsArray(udtAddFieldMultiple_Details(k).Info)
                If isMatch Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber1
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber2
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber3
                End If

                ' These writes give the free MU, AU and SU cells their final values, all with the
                ' main quantity decimal setting and the same sign rule as before. The VchBinItem
                ' insert below adds these cells to the main, alternate and sub quantities.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeMU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                ' Additional fields and the twenty description values go into tmpUdtVchInfo at the
                ' same row index, not into grid cells.
                tmpUdtVchInfo(k).AddFld = vchData.GridInfo(k).AddFld

                ' ItemDesc is written at indexes 0 to 19, so each row's description array must
                ' hold at least 20 entries.
                tmpUdtVchInfo(k).ItemDesc(0).DesciptionValue = vchData.GridInfo(k).Desc1
                tmpUdtVchInfo(k).ItemDesc(1).DesciptionValue = vchData.GridInfo(k).Desc2
                tmpUdtVchInfo(k).ItemDesc(2).DesciptionValue = vchData.GridInfo(k).Desc3
                tmpUdtVchInfo(k).ItemDesc(3).DesciptionValue = vchData.GridInfo(k).Desc4
                tmpUdtVchInfo(k).ItemDesc(4).DesciptionValue = vchData.GridInfo(k).Desc5

                tmpUdtVchInfo(k).ItemDesc(5).DesciptionValue = vchData.GridInfo(k).Desc6
                tmpUdtVchInfo(k).ItemDesc(6).DesciptionValue = vchData.GridInfo(k).Desc7
                tmpUdtVchInfo(k).ItemDesc(7).DesciptionValue = vchData.GridInfo(k).Desc8
                tmpUdtVchInfo(k).ItemDesc(8).DesciptionValue = vchData.GridInfo(k).Desc9
                tmpUdtVchInfo(k).ItemDesc(9).DesciptionValue = vchData.GridInfo(k).Desc10

                tmpUdtVchInfo(k).ItemDesc(10).DesciptionValue = vchData.GridInfo(k).Desc11
                tmpUdtVchInfo(k).ItemDesc(11).DesciptionValue = vchData.GridInfo(k).Desc12
                tmpUdtVchInfo(k).ItemDesc(12).DesciptionValue = vchData.GridInfo(k).Desc13
                tmpUdtVchInfo(k).ItemDesc(13).DesciptionValue = vchData.GridInfo(k).Desc14
                tmpUdtVchInfo(k).ItemDesc(14).DesciptionValue = vchData.GridInfo(k).Desc15

                tmpUdtVchInfo(k).ItemDesc(15).DesciptionValue = vchData.GridInfo(k).Desc16
                tmpUdtVchInfo(k).ItemDesc(16).DesciptionValue = vchData.GridInfo(k).Desc17
                tmpUdtVchInfo(k).ItemDesc(17).DesciptionValue = vchData.GridInfo(k).Desc18
                tmpUdtVchInfo(k).ItemDesc(18).DesciptionValue = vchData.GridInfo(k).Desc19
                tmpUdtVchInfo(k).ItemDesc(19).DesciptionValue = vchData.GridInfo(k).Desc20

                ' Para1 to Para5 are written again with the values already set above.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para1).Value = vchData.GridInfo(k).Para1

                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para2).Value = vchData.GridInfo(k).Para2
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para3).Value = vchData.GridInfo(k).Para3
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para4).Value = vchData.GridInfo(k).Para4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para5).Value = vchData.GridInfo(k).Para5

                ' Net amount uses the currency decimal setting, while the GST percentages and
                ' amounts below always use 2 decimals.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(k).IGSTPer, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(k).CGSTPer, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(k).SGSTPer, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).IGSTAmt, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).CGSTAmt, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).SGSTAmt, 2)

                ' Alternate and sub unit list prices use 2 decimals. The rate per unit chosen
                ' below reformats them with the item price decimals.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(k).ListPriceAU, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(k).ListPriceSU, 2)
                ' Discount percentages are written at 2 decimals and then handed to
                ' discountDecimalsetting for this row, before the markup cells are set.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount1, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount2, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount3, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount4, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount5, 2)
                ' This runs after all five discount cells exist, because it is given the row and
                ' not any single value.
                discountDecimalsetting(k)

                ' Markup percentages use the discount price decimal setting. The same five cells
                ' are written again a few lines below with identical values.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

                ' Discount amounts one to five are written at 2 decimals.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt1, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt2, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt3, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt4, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt5, 2)

                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

                ' Markup amounts one to five are written at 2 decimals.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt1, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt2, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt3, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt4, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt5, 2)

                ' Total discount and markup are written formatted here. They are then overwritten
                ' with the unformatted stored values further down, so the raw values are what
                ' remain.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(k).TotalDiscount, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(k).TotalMarkup, 2)

                ' The GST amounts are written again with the same 2-decimal values.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).IGSTAmt, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).CGSTAmt, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).SGSTAmt, 2)

                ' MRP is shown at 2 decimals.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(k).ItemMRP, 2)

                KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' The per-unit selection name decides which list price becomes the rate per unit.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(k).PerUnitSelectionName

                ' The rate per unit is the list price for the selected unit: MainUnit takes
                ' ListPriceMU, AltUnit takes ListPriceAU and SubUnit takes ListPriceSU, each
                ' reformatted with the item price decimals. If no unit name matches, the raw rate
                ' written earlier stays.
                If KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                End If

                ' Net price per main, alternate and sub unit use the item price decimal setting.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' These cells take the stored values without formatting and replace the formatted
                ' totals set above.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalDis).Value = (vchData.GridInfo(k).TotalDiscount)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_AfterDiscount).Value = (vchData.GridInfo(k).AfterDiscount)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalMrk).Value = (vchData.GridInfo(k).TotalMarkup)
                ' Amount before tax is formatted to 2 decimals, while tax amount, HSN code and tax
                ' type are copied raw. Tax type is replaced by a label below when its code is 0 to
                ' 4.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(k).AmtBeforeTax, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxAmt).Value = (vchData.GridInfo(k).TaxAmt)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_HSNCode).Value = (vchData.GridInfo(k).HSNCode)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = (vchData.GridInfo(k).TaxType)
                ' Salesman names, modes, percentages, amounts and applied flags are copied per row
                ' for all three slots.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Saleman1).Value = (vchData.GridInfo(k).Saleman1)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Saleman2).Value = (vchData.GridInfo(k).Saleman2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Saleman3).Value = (vchData.GridInfo(k).Saleman3)

                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanMode1).Value = (vchData.GridInfo(k).SalemanMode1)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanMode2).Value = (vchData.GridInfo(k).SalemanMode2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanMode3).Value = (vchData.GridInfo(k).SalemanMode3)

                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanPer1).Value = (vchData.GridInfo(k).SalemanPer1)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanPer2).Value = (vchData.GridInfo(k).SalemanPer2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanPer3).Value = (vchData.GridInfo(k).SalemanPer3)

                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanAmt1).Value = (vchData.GridInfo(k).SalemanAmt1)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanAmt2).Value = (vchData.GridInfo(k).SalemanAmt2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanAmt3).Value = (vchData.GridInfo(k).SalemanAmt3)

                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanApplied1).Value = (vchData.GridInfo(k).SpcSalemanApplied1)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanApplied2).Value = (vchData.GridInfo(k).SpcSalemanApplied2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanApplied3).Value = (vchData.GridInfo(k).SpcSalemanApplied3)

                ' The tax type label is taken from udtInventryGridDetails at this row index, not
                ' from the loaded row. It maps 0 to Exempt, 1 to Zero Rated, 2 to Nil Rated, 3 to
                ' Non GST and 4 to Taxable. Other codes keep the raw value written above.
                isMatch = udtInventryGridDetails(k).TaxType = 0
                If isMatch Then KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Exempt"
                isMatch = udtInventryGridDetails(k).TaxType = 1
                If isMatch Then KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Zero Rated"
                isMatch = udtInventryGridDetails(k).TaxType = 2
                If isMatch Then KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Nil Rated"
                isMatch = udtInventryGridDetails(k).TaxType = 3
                If isMatch Then KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Non GST"
                isMatch = udtInventryGridDetails(k).TaxType = 4
                If isMatch Then KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Taxable"

                ' Multi-currency amounts, currency code and rate are also read from
                ' udtInventryGridDetails at this index, not from vchData.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(k).AmtBeforTax_MultiCurr
                KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).IGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(k).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).CessIGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).ACessIGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).CGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).SGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(k).TaxAmt_MultiCurr
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(k).NetAmt_MultiCurr
                KpGridW1.Grid.Rows(k).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(k).CurrencyCode
                KpGridW1.Grid.Rows(k).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(k).CurrencyRate

                ' Discount and markup account names one to five are copied as loaded.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(k).DiscountAccount1
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(k).DiscountAccount2
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(k).DiscountAccount3
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(k).DiscountAccount4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(k).DiscountAccount5

                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(k).MarkupAccount1
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(k).MarkupAccount2
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(k).MarkupAccount3
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(k).MarkupAccount4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(k).MarkupAccount5


                ' Discount and markup amounts are copied unformatted into separate cells from the
                ' DisAmt and MarkAmt columns above.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(k).DiscountAmount1
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(k).DiscountAmount2
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(k).DiscountAmount3
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(k).DiscountAmount4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(k).DiscountAmount5

                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(k).MarkupAmount1
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(k).MarkupAmount2
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(k).MarkupAmount3
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(k).MarkupAmount4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(k).MarkupAmount5

                ' The original tax categories and tax posting accounts for IGST, CGST and SGST are
                ' copied as loaded.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(k).ItemOrginalTaxCategory_IGST
                KpGridW1.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(k).ItemOrginalTaxCategory_CGST
                KpGridW1.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(k).ItemOrginalTaxCategory_SGST

                KpGridW1.Grid.Rows(k).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(k).AccPostTax_IGST
                KpGridW1.Grid.Rows(k).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(k).AccPostTax_CGST
                KpGridW1.Grid.Rows(k).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(k).AccPostTax_SGST

                ' The cess account values placed here are concatenated raw into the tran2 update
                ' further down, so they must be numeric.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(k).AccPostTaxableNameCess
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(k).AccPostTaxableNameACess

                ' The adjustment amount and multi price list index are copied. The index may be
                ' replaced by the lookup block just below.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(k).ItemAfterBSundryAdjustment
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(k).ItemMultiPriceLst

                'Below Code Added on 21-06-2017
                If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                    ' This lookup is skipped for work order, requisition, indent, production order
                    ' and "Job Order" types. With exactly one list entry, or a stored index of
                    ' -10, the index becomes 0.
                    If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(k).ItemMultiPriceLst = -10 Then
                        vchData.GridInfo(k).ItemMultiPriceLst = 0
                    End If
                    ' The list entry is selected only when the index is below the entry count.
                    ' With 3 entries, index 2 selects the third entry and copies its text as the
                    ' price list name, while index 5 leaves both cells as already set.
                    If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(k).ItemMultiPriceLst Then
                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(k).ItemMultiPriceLst
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(k).ItemMultiPriceLst
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                End If
                'Below Code Added on 20-06-2017
                If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                    ' For voucher type 5 "Against Indent", the loaded main list price is replaced
                    ' by the item costing for this item, material centre and voucher date at the
                    ' current Qty cell. Qty must already be filled above.
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(k).ItemCode, vchData.GridInfo(k).MatCentCode, vchData.VchDate, KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value, 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    ' The all-unit net price copies the recalculated list price, at 2 decimals.
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value, 2)
                    ' The row is recalculated as if the list price cell had been edited, so
                    ' dependent amounts follow the new cost.
                    GridCellEditCalculate(GrdTag_ListPriceMU, k, True)

                End If
                ' The reference group name, credit days and notional amount and percentage are
                ' copied. Val turns non-numeric credit days into 0.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(k).GrdTag_RefGrpName
                KpGridW1.Grid.Rows(k).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(k).GrdTag_RefGrpCreditDays)
                ' CDbl throws if the notional value cannot be converted, which would stop the load
                ' at this row.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(k).NotionalAmt)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(k).NotionalPer)
                ' The item serial number is copied so the row keeps its link to the source line.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(k).ItemSerialNo

                ' Each main row needs a tran2 row keyed by FormID and SrNo equal to the grid
                ' index, so row 0 uses SrNo 0. FormID is quoted with doubled single quotes so it
                ' fits inside a SQL string literal.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and  srno = " & k & "", 1)
                ' The row is inserted only when missing, so reloading the same form does not
                ' create duplicates for the same SrNo.
                If rss_vchData2.RecordCount = 0 Then
                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & Replace(FormID, "'", "''") & "'," & k & " )"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
                ' This reset has no SrNo filter, so it clears BSunOtherNature for every tran2 row
                ' of the form, and it is repeated on each iteration.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & Replace(FormID, "'", "''") & "'" 'Added Closing 07-01-2016
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' The account post name in the cell is turned into a code and stored in both
                ' ItemAccountPost and AccPostName. PerUnitSelection, UnitSelection and FreeUnit
                ' are all set to the main unit code, whatever unit the grid shows. All values are
                ' concatenated as bare numbers.
                tmpQry_vchdata = "UPDATE tran2 SET " & "ItemAccountPost = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(k).Cells(GrdTag_AccountPost).Value, 2, 0) & " , " & "AccPostName = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(k).Cells(GrdTag_AccountPost).Value, 2, 0) & ", " & _
                "SubUnit = " & vchData.GridInfo(k).SubUnit & ", " & _
                "AltUnit = " & vchData.GridInfo(k).AltUnit & ", " & _
                "MainUnit = " & vchData.GridInfo(k).MainUnit & ", " & _
                "PerUnitSelection = " & vchData.GridInfo(k).MainUnit & ", " & _
                "UnitSelection = " & vchData.GridInfo(k).MainUnit & ", " & _
                "FreeUnit = " & vchData.GridInfo(k).MainUnit & ", " & _
                "MatCentCode = " & vchData.GridInfo(k).MatCentCode & _
                " where SrNo = " & k & " and  FormID = '" & Replace(FormID, "'", "''") & "'"

                ' The update runs for this row only, filtered by SrNo and FormID.
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                '17-12-19
                tmpQry_vchdata = "UPDATE tran2 SET " & "AccPostTaxableNameCess = " & KpGridW1.Grid.Rows(k).Cells(GrdTag_CessAccPost).Value & " , " & "AccPostTaxableNameACess = " & KpGridW1.Grid.Rows(k).Cells(GrdTag_ACessAccPost).Value & "   where SrNo = " & k & " and  FormID = '" & Replace(FormID, "'", "''") & "'"
                ' The cess and additional cess account values from the grid cells are written into
                ' this row's tran2 entry, unquoted.
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Every row gets the same NotionalCalculateOn, taken from a global setting rather
                ' than from the loaded row.
                tmpQry_vchdata = "UPDATE tran2 SET " & "NotionalCalculateOn = " & GlobalVariables.GlobalTmpNotionalCalOn & " where SrNo = " & k & " and  FormID = '" & Replace(FormID, "'", "''") & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Grid values are updated from the Qty column. This happens after the tran2 row
                ' has units and material centre, and before the bin rows are written.
                Update_GridValues(k, GrdTag_Qty, False, True, True, False)
                ' Additional field changes are saved for this row using the data just placed in
                ' tmpUdtVchInfo.
                InsertModifyGridAddFeildChanges(k)

                ' Moving the current cell to this row makes CurrentRow.Index equal k. The bin
                ' delete and insert below address the row through CurrentRow, so they depend on
                ' this step.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(k).Cells(0)
                ' Existing bin rows for this grid position are removed first. The bin serial is
                ' the grid index plus 1, so row 0 is GridSrNo 1.
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & Replace(FormID, "'", "''") & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
                ' When the second material centre box is hidden, both bin codes come from the
                ' default bin of the item's own material centre. Otherwise the second bin code is
                ' the default bin looked up from vchData.Party.
                If txtMatCent2.Visible = False Then

                    ' Columns hold FormID, bin serial, 1, item code, material centre, two bin
                    ' codes, main, alt and sub quantity each plus its free quantity, net amount
                    ' three times, and two zeros. With MainQty 10 and FreeMU 2 the main quantity
                    ' stored is 12.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Replace(FormID, "'", "''") & "'," &
                                               KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," &
                                               vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," &
                                               C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," &
                                               C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," &
                                               CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," &
                                               CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," &
                                               CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," &
                                               CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," &
                                               CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," &
                                               CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    ' This is the same insert, except the second bin code comes from vchData.Party
                    ' instead of the item's material centre.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Replace(FormID, "'", "''") & "'," &
                                               KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," &
                                               vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," &
                                               C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," &
                                               C_MS.MasterMC2BinDefCode(vchData.Party) & "," &
                                               CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," &
                                               CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," &
                                               CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," &
                                               CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," &
                                               CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," &
                                               CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)


                End If
            Next
            ' The second pass runs only after every row is filled and stored, so per-row
            ' calculation can rely on the tran2 and bin rows. It stops at the same zero-code row
            ' as the fill loop.
            l = 0
            RowIndex = 0
            For RowIndex = 0 To 999
                l = RowIndex
                If vchData.GridInfo(RowIndex).ItemCode = 0 Then
                    Exit For
                End If
                ' Each row is recalculated from its main quantity, its display settings are
                ' refreshed from the item name column, and its additional field changes are saved
                ' again.
                GridEditCalculate(GrdTag_MainQty, l, True)
                UpdateRowSetting(l, GrdTag_ItmName, 0)
                InsertModifyGridAddFeildChanges(l)
            Next
            ' These index variables are reset but are not read again in this block.
            o = 0

            Dim Rw1 As Int32
            ' The bill sundry loop handles at most 100 rows and stops when the array is Nothing or
            ' when a row has BSCode 0.
            For Rw1 = 0 To 99
                ' The Nothing check runs on every pass, before any index is read, so a missing
                ' array ends the loop at once.
                If IsNothing(vchData.GridBSInfo) = True Then
                    Exit For
                End If
                If vchData.GridBSInfo(Rw1).BSCode = 0 Then
                    Exit For
                End If

                ' Bill sundry name, calculation basis, rate, type and amount fill row Rw1 of
                ' KpGridW2, which must already have that row.
                KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(Rw1).BSundryName

                KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(Rw1).Calculate
                ' The rate is formatted to 2 decimals, while the amount uses the currency decimal
                ' setting.
                KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(Rw1).Percentage, 2)
                KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(Rw1).Calculate
                KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(Rw1).BSType
                KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(Rw1).Amount, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                ' The account post and party post values are passed through the currency formatter
                ' with 2 decimals.
                KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(Rw1).AccountPost, 2)
                KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(Rw1).AccountPartyPost, 2)

                ' The "fed as" code picks the rate suffix: percentage shows "%", and per main,
                ' alternate or sub quantity show "/MU", "/AU" or "/SU".
                If vchData.GridBSInfo(Rw1).BSPerRs = BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_BSPerRs).Value = "%"
                ElseIf vchData.GridBSInfo(Rw1).BSPerRs = BSFedAs_PerMainQty Then
                    KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_BSPerRs).Value = "/MU"
                ElseIf vchData.GridBSInfo(Rw1).BSPerRs = BSFedAs_PerAltQty Then
                    KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_BSPerRs).Value = "/AU"
                ElseIf vchData.GridBSInfo(Rw1).BSPerRs = BSFedAs_PerSubQty Then
                    KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_BSPerRs).Value = "/SU"
                Else
                    ' Any other "fed as" code blanks both the suffix and the rate, so only the
                    ' amount is shown.
                    KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_BSPerRs).Value = ""
                    KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_BSAtRate).Value = ""
                End If

                ' Multi-currency amount, code and rate are copied as loaded.
                KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(Rw1).BS_MultiCurrency
                KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(Rw1).BS_CurrCode
                KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(Rw1).BS_CurrRate


                ' The adjustment amount is copied as stored.
                KpGridW2.Grid.Rows(Rw1).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(Rw1).BS_Adjustment 'to add SC Adjustment amt
                'for Non Effective Nature

                If vchData.GridBSInfo(Rw1).BS_NonAffectiveNature = 1 Then
                    ' Rows with the non-affective flag set to 1 get a row header of their 1-based
                    ' number plus an asterisk, so Rw1 = 2 shows "3 *".
                    KpGridW2.Grid.Rows(Rw1).HeaderCell.Value = (Rw1 + 1 & " *").ToString
                End If

            Next

            ' The tax handler runs once, after both the item and bill sundry grids are filled, and
            ' only when a main item array was loaded.
            CallCmdTaxF4click()

        End If

        ' The consumed section runs on its own array, so it loads even when the main array was
        ' missing, and it is skipped only when the consumed array is not an array.
        If Not IsArray(vchData.GridInfoConsumed) Then
        Else
            'Consumed Item Details Loading
            Dim mConsumed As Integer
            ' These locals mirror the main block's set, renamed so the consumed loops keep their
            ' own counters.
            Dim jConsumed As Integer
            Dim iConsumed As Integer
            Dim kConsumed As Integer
            Dim lConsumed As Integer
            Dim oConsumed As Integer
            Dim RwConsumed As Integer
            Dim xConsumed As Integer
            Dim yConsumed As Integer
            Dim RowIndexConsumed As Integer

            ' iConsumed ends as the count of consumed items before the first zero ItemCode, by the
            ' same rule as the main count, and it serves as the divisor for the progress bar.
            iConsumed = 0
            For iConsumed = 0 To 999
                If vchData.GridInfoConsumed(iConsumed).ItemCode = 0 Then
                    Exit For
                End If
            Next

            kConsumed = 0
            ' The consumed fill loop writes row kConsumed of KpGridConsumed and stops at the first
            ' zero ItemCode.
            For kConsumed = 0 To 999
                If vchData.GridInfoConsumed(kConsumed).ItemCode = 0 Then
                    Exit For
                End If
                ' The consumed item name is written first because the image path and the account
                ' lookup read it back from the cell.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(kConsumed).ItemName
                ' This section runs after the main grid, so when both grids have items the
                ' pictures end on the first consumed item's image.
                If kConsumed = 0 And ItemImage.Enabled = True Then
                    ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ItmName).Value & ".jpg"
                End If
                If kConsumed = 0 And PictureBox1.Enabled = True Then
                    PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ItmName).Value & ".jpg"
                End If
                ' Progress uses the consumed count: with 5 consumed items the bar shows 0, 20, 40,
                ' 60 and 80.
                KpBackScreen1.ProgBar.Visible = True
                KpBackScreen1.ProgBar.Value = ((kConsumed * 100) / (iConsumed))
                System.Windows.Forms.Application.DoEvents()
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(kConsumed).ItemAliasName
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(kConsumed).ItemAlias
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(kConsumed).AccPostName_name

                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(kConsumed).ItemPriceCategory

                ' The group name is resolved through the item's parent group code, as in the main
                ' grid.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(kConsumed).ItemCode))

                ' Free quantity signs follow the same two voucher type groups as the main grid.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then 'Add Challan for Reversal Logic
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeQty).Value = (vchData.GridInfoConsumed(kConsumed).FreeMU * -1)
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeMU).Value = (vchData.GridInfoConsumed(kConsumed).FreeMU * -1)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeQty).Value = (vchData.GridInfoConsumed(kConsumed).FreeMU)
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeMU).Value = (vchData.GridInfoConsumed(kConsumed).FreeMU)
                End If
                ' Conversion factors, list price, rate, barcode and Para fields are copied as in
                ' the main grid.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(kConsumed).ListPriceAllUnit
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(kConsumed).RatePerUnit
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(kConsumed).BCN
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(kConsumed).Para1

                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(kConsumed).Para2
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(kConsumed).Para3
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(kConsumed).Para4
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(kConsumed).Para5
                ' The free alternate quantity uses the same sign rule.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                ' The raw sub unit conversion type is replaced by a label below when it is 0 to 3.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(kConsumed).ConFTypeSU
                ' The free sub unit quantity uses the same sign rule.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                ' List price per main unit uses the item price decimals; the rate per unit below
                ' reads it back.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' Main, alternate and sub quantities keep their stored sign.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                ' Unit names are filled before the Qty choice below, which compares them.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(kConsumed).GrdTag_UnitName
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(kConsumed).MainUnitName
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(kConsumed).AltUnitName
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(kConsumed).SubUnitName

                ' On "Against Work Order" the unit is forced to the main unit, so Qty takes
                ' MainQty.
                If txtType2.TextBox1.Text = "Against Work Order" Then

                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MainUnit).Value
                End If

                ' Qty takes the quantity whose unit name matches the selected unit. The free
                ' quantity is negated for the first voucher type group only.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    If KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If

                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).FreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(kConsumed).FreeUnitName
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    If KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If

                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(kConsumed).FreeUnitName
                End If
                ' The alternate conversion labels follow the same 0 and 1 mapping as the main
                ' grid.
                isMatch = vchData.GridInfoConsumed(kConsumed).ConFTypeAU = 0
                If isMatch Then KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MainUnit).Value
                isMatch = vchData.GridInfoConsumed(kConsumed).ConFTypeAU = 1
                If isMatch Then KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AltUnit).Value

                ' The sub unit conversion labels follow the same 0 to 3 mapping as the main grid.
                isMatch = vchData.GridInfoConsumed(kConsumed).ConFTypeSU = 0
                If isMatch Then KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AltUnit).Value
                isMatch = vchData.GridInfoConsumed(kConsumed).ConFTypeSU = 1
                If isMatch Then KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SubUnit).Value
                isMatch = vchData.GridInfoConsumed(kConsumed).ConFTypeSU = 2
                If isMatch Then KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MainUnit).Value
                isMatch = vchData.GridInfoConsumed(kConsumed).ConFTypeSU = 3
                If isMatch Then KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SubUnit).Value

                ' Structure names and the material centre name are copied as loaded.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(kConsumed).ItemDisStrature
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(kConsumed).ItemMarkStrature

                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(kConsumed).MatCentName
                ' Additional fields are read from udtAddFieldMultiple_Details at the consumed
                ' row's index, which is the same array the main grid reads at that index.
                isMatch = IsArray(udtAddFieldMultiple_Details(kConsumed).Info)
                If isMatch Then
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(kConsumed).Info(0).AddfldNumber1
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(kConsumed).Info(0).AddfldNumber2
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(kConsumed).Info(0).AddfldNumber3
                End If

                ' These are the final free MU, AU and SU values, which the consumed bin insert
                ' below adds to the quantities.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).FreeMU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(kConsumed).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                ' Additional fields and descriptions go into tmpUdtVchInfo at the consumed row's
                ' index, the same array and indexing the main grid uses.
                tmpUdtVchInfo(kConsumed).AddFld = vchData.GridInfoConsumed(kConsumed).AddFld

                tmpUdtVchInfo(kConsumed).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc1
                tmpUdtVchInfo(kConsumed).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc2
                tmpUdtVchInfo(kConsumed).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc3
                tmpUdtVchInfo(kConsumed).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc4
                tmpUdtVchInfo(kConsumed).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc5

                tmpUdtVchInfo(kConsumed).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc6
                tmpUdtVchInfo(kConsumed).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc7
                tmpUdtVchInfo(kConsumed).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc8
                tmpUdtVchInfo(kConsumed).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc9
                tmpUdtVchInfo(kConsumed).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc10

                tmpUdtVchInfo(kConsumed).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc11
                tmpUdtVchInfo(kConsumed).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc12
                tmpUdtVchInfo(kConsumed).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc13
                tmpUdtVchInfo(kConsumed).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc14
                tmpUdtVchInfo(kConsumed).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc15

                tmpUdtVchInfo(kConsumed).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc16
                tmpUdtVchInfo(kConsumed).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc17
                tmpUdtVchInfo(kConsumed).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc18
                tmpUdtVchInfo(kConsumed).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc19
                tmpUdtVchInfo(kConsumed).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(kConsumed).Desc20

                ' Para fields are written again with the same values.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(kConsumed).Para1

                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(kConsumed).Para2
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(kConsumed).Para3
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(kConsumed).Para4
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(kConsumed).Para5

                ' Net amount uses the currency decimals; GST percentages and amounts use 2
                ' decimals.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).IGSTPer, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).CGSTPer, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).SGSTPer, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).SGSTAmt, 2)

                ' Alternate and sub unit list prices use 2 decimals.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).ListPriceAU, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).ListPriceSU, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Discount1, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Discount2, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Discount3, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Discount4, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Discount5, 2)
                ' discountDecimalsetting receives the consumed row index, after the five discount
                ' cells are written.
                discountDecimalsetting(kConsumed)

                ' Markup percentages use the discount price decimals and are written twice with
                ' the same values.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

                ' Discount amounts one to five are written at 2 decimals.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).DisAmt1, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).DisAmt2, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).DisAmt3, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).DisAmt4, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).DisAmt5, 2)

                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

                ' Markup amounts one to five are written at 2 decimals.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Markamt1, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Markamt2, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Markamt3, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Markamt4, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).Markamt5, 2)

                ' Formatted totals are replaced by the raw stored values a few lines below.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).TotalDiscount, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).TotalMarkup, 2)

                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).SGSTAmt, 2)

                ' MRP is shown at 2 decimals.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).ItemMRP, 2)

                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' The per-unit selection name decides which list price the rate takes.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(kConsumed).PerUnitSelectionName

                ' These are three separate tests, not an ElseIf chain. Each matching unit name
                ' sets the rate from its list price, formatted to 2 decimals rather than the item
                ' price decimals used in the main grid. When none matches, the raw rate written
                ' earlier stays.
                If KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ListPriceMU).Value, 2)
                End If
                If KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ListPriceAU).Value, 2)
                End If
                If KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ListPriceSU).Value, 2)
                End If
                ' Net prices per unit use the item price decimals.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' Totals, amount before tax, tax amount, HSN code and tax type are copied. Tax
                ' type is replaced by a label below when its code is 0 to 4.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_TotalDis).Value = (vchData.GridInfoConsumed(kConsumed).TotalDiscount)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AfterDiscount).Value = (vchData.GridInfoConsumed(kConsumed).AfterDiscount)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_TotalMrk).Value = (vchData.GridInfoConsumed(kConsumed).TotalMarkup)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(kConsumed).AmtBeforeTax, 2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_TaxAmt).Value = (vchData.GridInfoConsumed(kConsumed).TaxAmt)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_HSNCode).Value = (vchData.GridInfoConsumed(kConsumed).HSNCode)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_TaxType).Value = (vchData.GridInfoConsumed(kConsumed).TaxType)
                ' Salesman fields are copied per row for the three slots.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Saleman1).Value = (vchData.GridInfoConsumed(kConsumed).Saleman1)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Saleman2).Value = (vchData.GridInfoConsumed(kConsumed).Saleman2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_Saleman3).Value = (vchData.GridInfoConsumed(kConsumed).Saleman3)

                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SalemanMode1).Value = (vchData.GridInfoConsumed(kConsumed).SalemanMode1)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SalemanMode2).Value = (vchData.GridInfoConsumed(kConsumed).SalemanMode2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SalemanMode3).Value = (vchData.GridInfoConsumed(kConsumed).SalemanMode3)

                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SalemanPer1).Value = (vchData.GridInfoConsumed(kConsumed).SalemanPer1)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SalemanPer2).Value = (vchData.GridInfoConsumed(kConsumed).SalemanPer2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SalemanPer3).Value = (vchData.GridInfoConsumed(kConsumed).SalemanPer3)

                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SalemanAmt1).Value = (vchData.GridInfoConsumed(kConsumed).SalemanAmt1)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SalemanAmt2).Value = (vchData.GridInfoConsumed(kConsumed).SalemanAmt2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SalemanAmt3).Value = (vchData.GridInfoConsumed(kConsumed).SalemanAmt3)

                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SalemanApplied1).Value = (vchData.GridInfoConsumed(kConsumed).SpcSalemanApplied1)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SalemanApplied2).Value = (vchData.GridInfoConsumed(kConsumed).SpcSalemanApplied2)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SalemanApplied3).Value = (vchData.GridInfoConsumed(kConsumed).SpcSalemanApplied3)

                ' The tax type label is read from udtInventryGridDetails at the consumed row's
                ' index, with the same 0 to 4 mapping as the main grid.
                isMatch = udtInventryGridDetails(kConsumed).TaxType = 0
                If isMatch Then KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_TaxType).Value = "Exempt"
                isMatch = udtInventryGridDetails(kConsumed).TaxType = 1
                If isMatch Then KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_TaxType).Value = "Zero Rated"
                isMatch = udtInventryGridDetails(kConsumed).TaxType = 2
                If isMatch Then KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_TaxType).Value = "Nil Rated"
                isMatch = udtInventryGridDetails(kConsumed).TaxType = 3
                If isMatch Then KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_TaxType).Value = "Non GST"
                isMatch = udtInventryGridDetails(kConsumed).TaxType = 4
                If isMatch Then KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_TaxType).Value = "Taxable"

                ' Multi-currency values are read from udtInventryGridDetails at the consumed row's
                ' index.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(kConsumed).AmtBeforTax_MultiCurr
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(kConsumed).IGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(kConsumed).CessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(kConsumed).ACessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(kConsumed).CGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(kConsumed).SGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(kConsumed).TaxAmt_MultiCurr
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(kConsumed).NetAmt_MultiCurr
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(kConsumed).CurrencyCode
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(kConsumed).CurrencyRate

                ' Discount and markup account names are copied as loaded.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(kConsumed).DiscountAccount1
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(kConsumed).DiscountAccount2
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(kConsumed).DiscountAccount3
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(kConsumed).DiscountAccount4
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(kConsumed).DiscountAccount5

                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(kConsumed).MarkupAccount1
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(kConsumed).MarkupAccount2
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(kConsumed).MarkupAccount3
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(kConsumed).MarkupAccount4
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(kConsumed).MarkupAccount5

                ' Discount and markup amounts are copied unformatted.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(kConsumed).DiscountAmount1
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(kConsumed).DiscountAmount2
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(kConsumed).DiscountAmount3
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(kConsumed).DiscountAmount4
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(kConsumed).DiscountAmount5

                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(kConsumed).MarkupAmount1
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(kConsumed).MarkupAmount2
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(kConsumed).MarkupAmount3
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(kConsumed).MarkupAmount4
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(kConsumed).MarkupAmount5

                ' Original tax categories and tax posting accounts are copied. The cess account
                ' columns are not filled for consumed rows.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(kConsumed).ItemOrginalTaxCategory_IGST
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(kConsumed).ItemOrginalTaxCategory_CGST
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(kConsumed).ItemOrginalTaxCategory_SGST

                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(kConsumed).AccPostTax_IGST
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(kConsumed).AccPostTax_CGST
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(kConsumed).AccPostTax_SGST


                ' The adjustment amount and price list index are copied. The consumed grid has no
                ' price list lookup.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(kConsumed).ItemAfterBSundryAdjustment
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(kConsumed).ItemMultiPriceLst

                ' Reference group, credit days, notional values and serial number follow the main
                ' grid's conversions; CDbl throws on non-numeric notional values.
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(kConsumed).GrdTag_RefGrpName
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(kConsumed).GrdTag_RefGrpCreditDays)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(kConsumed).NotionalAmt)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(kConsumed).NotionalPer)
                KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(kConsumed).ItemSerialNo


                ' Consumed rows use tran2 SrNo equal to the index plus 1000, so they never collide
                ' with main rows 0 to 999. Consumed row 0 is SrNo 1000.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and  srno = " & kConsumed + 1000 & "", 1)
                ' The row is inserted only when missing, as for main rows.
                If rss_vchData2.RecordCount = 0 Then
                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & Replace(FormID, "'", "''") & "'," & kConsumed + 1000 & " )"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
                ' This again clears BSunOtherNature for every tran2 row of the form, not just this
                ' one.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & Replace(FormID, "'", "''") & "'" 'Added Closing 07-01-2016
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' The same unit, account and material centre update as the main grid, with the
                ' main unit code stored for every unit selection field, but targeting SrNo index
                ' plus 1000.
                tmpQry_vchdata = "UPDATE tran2 SET " & "ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AccountPost).Value, 2, 0) & " , " & "AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(kConsumed).Cells(GrdTag_AccountPost).Value, 2, 0) & ", " & _
                "SubUnit = " & vchData.GridInfoConsumed(kConsumed).SubUnit & ", " & _
                "AltUnit = " & vchData.GridInfoConsumed(kConsumed).AltUnit & ", " & _
                "MainUnit = " & vchData.GridInfoConsumed(kConsumed).MainUnit & ", " & _
                "PerUnitSelection = " & vchData.GridInfoConsumed(kConsumed).MainUnit & ", " & _
                "UnitSelection = " & vchData.GridInfoConsumed(kConsumed).MainUnit & ", " & _
                "FreeUnit = " & vchData.GridInfoConsumed(kConsumed).MainUnit & ", " & _
                "MatCentCode = " & vchData.GridInfoConsumed(kConsumed).MatCentCode & _
                " where SrNo = " & kConsumed + 1000 & " and  FormID = '" & Replace(FormID, "'", "''") & "'"

                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' NotionalCalculateOn is set from the same global value as the main rows.
                tmpQry_vchdata = "UPDATE tran2 SET " & "NotionalCalculateOn = " & GlobalVariables.GlobalTmpNotionalCalOn & " where SrNo = " & kConsumed + 1000 & " and  FormID = '" & Replace(FormID, "'", "''") & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Row settings are refreshed inside the fill loop, and again in the pass after it.
                UpdateRowSetting_Consumed(kConsumed, GrdTag_ItmName, 0)
                ' Additional field changes are saved through the same routine the main grid uses,
                ' called with the consumed row index.
                InsertModifyGridAddFeildChanges(kConsumed)

                ' Making this the current cell sets CurrentRow.Index to kConsumed, which the bin
                ' delete and insert below rely on.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(kConsumed).Cells(0)
                ' Consumed bin rows use GridSrNo equal to the index plus 1001, so consumed row 0
                ' is 1001, past the main grid's range of 1 to 1000.
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)

                ' The bin code choice matches the main grid: the item's material centre default
                ' bin twice when the second centre box is hidden, else the party's default bin as
                ' the second code.
                If txtMatCent2.Visible = False Then

                    ' Quantities are main, alt and sub each plus its free cell, then net amount
                    ' three times and two zeros, in the same column order as the main insert.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Replace(FormID, "'", "''") & "'," & _
                                               KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & _
                                               vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & _
                                               C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                               C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                               CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & _
                                               CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
                                               CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & _
                                               CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                               CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                               CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    ' This is the same insert, with the second bin code from vchData.Party.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & Replace(FormID, "'", "''") & "'," & _
                                               KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & _
                                               vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & _
                                               C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                               C_MS.MasterMC2BinDefCode(vchData.Party) & "," & _
                                               CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & _
                                               CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
                                               CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & _
                                               CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                               CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                               CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)


                End If
            Next

            ' The second consumed pass recalculates each row after all rows are filled.
            lConsumed = 0
            RowIndexConsumed = 0

            ' This loop also stops at a row whose name cell is Nothing, as well as at a zero
            ' ItemCode.
            For RowIndexConsumed = 0 To 999
                lConsumed = RowIndexConsumed
                If KpGridConsumed.Grid.Rows(RowIndexConsumed).Cells(GrdTag_ItmName).Value = Nothing Then
                    Exit For
                End If
                If vchData.GridInfoConsumed(RowIndexConsumed).ItemCode = 0 Then
                    Exit For
                End If
                ' Recalculation is driven from the main quantity column using the consumed-grid
                ' versions of the calculate and row setting routines.
                GridEditCalculate_Consumed(GrdTag_MainQty, lConsumed, True)
                UpdateRowSetting_Consumed(lConsumed, GrdTag_ItmName, 0)

            Next

        End If

        'Total Label Update and BillSundry Amount in GSTReport
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            ' Totals follow the voucher type groups. The first group negates the stored quantity
            ' totals, so a stored -10 shows as 10. The amount total keeps its sign in both groups.
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then
                ' With free quantity enabled, the first group shows both totals joined by a plus
                ' sign, so stored -10 and -2 show as "10+2" before decimal formatting.
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' The alternate and sub total label is hidden unless the alternate unit is enabled. It
            ' shows AU alone when only the alternate unit is on, and AU and SU when both are on.
            lblAllQty.Visible = False
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * -1, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If

            ' The amount total uses the currency decimals for both groups.
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            ' The second group shows stored totals as they are.
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then
                ' With free quantity enabled, this group shows one summed figure, so 10 and 2 show
                ' as 12, unlike the joined form of the first group.
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty + vchData.FormsTotalLabels.lblFreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' The alternate and sub label rule is the same as the first group, without negation.
            lblAllQty.Visible = False
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If

            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        End If
        ' The net total is set for every voucher type, including types outside both groups.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

        ' The sale type master is loaded again and its handler runs for every voucher type here,
        ' including type 5, which skipped it earlier.
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
        Call OnEnterSTPT_Type()


        ' The GST details are stored before the recalculation chain, so the tax and total routines
        ' start from this voucher's values.
        InsertModifyGST_Info()
        ' Totals and GST alternate, then bill sundries are recalculated from the start, and GST
        ' and totals run once more so the final labels include the bill sundry amounts.
        UpdateFormTotalLabel(True) 'Lower Calculation
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True) 'Lower Calculation
        ' recbillsun runs between the two GST updates, so tax is recomputed after bill sundries
        ' change.
        recbillsun(0, 0)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)
        ' Both grids end with their first cell current. The consumed grid is set before the main
        ' grid.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(0).Cells(0)
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)


    End Sub


End Class
