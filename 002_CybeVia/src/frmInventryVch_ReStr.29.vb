' Loads the pending vouchers the user picked into an inventory voucher form, filling its item
' grid, a consumed-items grid and a bill-sundry grid, then recomputing taxes and totals. A single
' routine picks a loader and a mode number from RectypeAdjustID, InventryVchtype and the texts of
' txtType2 and txtMode, and copies the returned header, billing and grid arrays into the
' form-level vchData. Each filled item row is written cell by cell into KpGridW1 and mirrored into
' the temporary tran2 and VchBinItem tables, keyed by FormID and row serial. A second pass
' recalculates every row once all rows are in place. Consumed rows go through the same steps on
' KpGridConsumed with serials offset by 1000, and the routine ends by rerunning the GST,
' bill-sundry and total-label updates in a fixed order.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PendingVchCode is a comma-separated list of voucher codes. PendingRefCode, PendingItemSrno
    ''' and ParaSrno are passed through to the loader unchanged, except that the RectypeAdjustID 17
    ''' path rebuilds PendingRefCode, and because it is ByRef the caller's variable comes back
    ''' changed. The method reads and writes many form-level members (vchData, the three grids,
    ''' tmpUdtVchInfo, udtInventryGridDetails, FormID). It therefore expects the form to be set up,
    ''' with enough grid rows already present for every loaded line, because rows are addressed by
    ''' index and never added here.
    ''' </summary>
    Private Sub LoadPendingVchData(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")

        ' Receives the main result of whichever loader the branch chain below calls. Its item
        ' grid, bill-sundry grid, sale type and billing fields are copied into vchData right after
        ' the chain, and everything later reads vchData rather than this variable.
        Dim UdtPendingSaleVch As GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails
        ' Filled only by the RectypeAdjustID 41 branch for InventryVchtype 8. Its GridInfoConsumed
        ' becomes vchData.GridInfoConsumed, and the IsArray test near the end decides from that
        ' value whether the consumed grid is filled at all.
        Dim UdtPendingSaleVch_Cons As GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails

        Dim CmpVchCodeList() As String, Pendingitmsrnolist() As String
        Dim i As Integer, rssTmp As ADODB.Recordset
        Dim sql As String

        CmpVchCodeList = Split(PendingVchCode, ",")
        Pendingitmsrnolist = Split(PendingItemSrno, ",")
        rssTmp = New ADODB.Recordset
        rssTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient


        ' This is one If/ElseIf chain, so only the first matching branch runs. RectypeAdjustID is
        ' tested before any form text, so a listed adjust id decides the loader even when txtType2
        ' shows something else. Each branch passes its own mode number as the fourth argument of
        ' LoadPendingSaleInvVch_ref_Others. For ids 1, 2, 16, 17, 3, 5, 44, 41, 18 and 21 that
        ' number equals the id itself; for example, id 44 calls the loader with 44.
        If vchData.RectypeAdjustID = 1 Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 1, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 2 Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 2, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf vchData.RectypeAdjustID = 16 Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 16, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf vchData.RectypeAdjustID = 17 Then
            ' Strips every character except digits, commas and minus signs before the list is
            ' pasted into the IN clause, so an input such as '12, 15;x' becomes '12,15'. If()
            ' replaces a Nothing list with an empty string so that Regex.Replace always receives a
            ' string.
            Dim SafeVchCodeList As String = System.Text.RegularExpressions.Regex.Replace(If(PendingVchCode, ""), "[^0-9,-]", "")
            ' The inner level takes VchItemRef rows with method 1 whose refcode appears on any
            ' listed voucher and sums MainQty, AltQty and SubQty per refcode, v6 and itemsrno. For
            ' each refcode, scalar subqueries look up the unit price (amount/MainQty), vchcode,
            ' ItemSrno and ParaItemSrno, so each must find at most one method-1 row per refcode.
            ' The outer level sums again per refcode, v6 and those looked-up values, drops groups
            ' whose main quantity totals zero (rows of 10 and -10 give mqty 0) and orders the rest
            ' by source voucher, item serial and ParaItemSrno.
            sql = "select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where   " & _
                " refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno" & _
                " from VchItemRef as v  where    method = 1 and refcode in ( select refcode from vchitemref where    vchcode in (" & SafeVchCodeList & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as v1 where mqty<>0 order by tmpVchode,tmpItemsrono,tmpSrno"

            ' The recordset from RunSqlQueryReturn replaces the client-cursor object created
            ' above. It is read forward only, one refcode per row.
            rssTmp = C_EQ.RunSqlQueryReturn(sql, 1)
            ' Seeded with -11 so the list handed to the loader always has at least one entry, even
            ' when the query returns no rows. Each returned refcode is appended after a comma; for
            ' example, rows with refcodes 5 and 9 give '-11,5,9'.
            PendingRefCode = "-11"
            Do While Not rssTmp.EOF
                PendingRefCode = PendingRefCode & "," & rssTmp.Fields("refcode").Value
                rssTmp.MoveNext()
            Loop
            ' Passes the rebuilt PendingRefCode, so the loader receives only the refcodes whose
            ' main quantity has not netted to zero, not the list the caller supplied.
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 17, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf vchData.RectypeAdjustID = 3 Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 3, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf vchData.RectypeAdjustID = 5 Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf vchData.RectypeAdjustID = 44 Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 44, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf vchData.RectypeAdjustID = 41 And InventryVchtype = 8 Then
            ' Tested before the plain 41 branch below, which would otherwise also catch
            ' InventryVchtype 8 and skip loading the consumed items. Besides the usual loader
            ' call, this branch fills UdtPendingSaleVch_Cons from
            ' LoadPendingSaleInvVch_ref_Consumd_DLL using the same arguments and mode 41.
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
            UdtPendingSaleVch_Cons = LoadPendingSaleInvVch_ref_Consumd_DLL(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 41 Then
            ' Adjust id 41 on any voucher type other than 8 loads only the main result.
            ' UdtPendingSaleVch_Cons stays unfilled, so the consumed grid later depends on what
            ' its GridInfoConsumed holds.
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 41, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf vchData.RectypeAdjustID = 18 Then
            ' Ids 18 and 21 end the adjust-id part of the chain. Past this point no listed
            ' RectypeAdjustID matched, and the texts on the form decide.
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 18, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 21 Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 21, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf txtType2.TextBox1.Text = "Against Quote" Then
            ' txtType2's text now picks the mode. Both 'Against Quote' and 'Against Open Quote'
            ' pass 5, while the requisition, indent and production order texts below pass 38, 37
            ' and 39.
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf txtType2.TextBox1.Text = "Against Open Quote" Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Requisition" Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 38, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf txtType2.TextBox1.Text = "Against Indent" Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 37, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf txtType2.TextBox1.Text = "Against Production Order" Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 39, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf txtType2.TextBox1.Text = "Against Order" Then
        ElseIf txtType2.TextBox1.Text = "Against Open Order" Then
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 9 Or InventryVchtype = 3) Then
            ' 'Against Challan' is split first by voucher type: InventryVchtype 9 or 3 passes mode
            ' 8, and type 2 or 10 passes 25. Any other type falls through to the next two
            ' branches, which choose 8 or 25 by RectypeAdjustID instead.
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 8, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 2 Or InventryVchtype = 10) Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 25, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And vchData.RectypeAdjustID = 8 Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 8, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And vchData.RectypeAdjustID = 25 Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 25, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against RGP In" Then
            ' The two RGP texts pass 23 for 'Against RGP In' and 6 for 'Against RGP Out', whatever
            ' the voucher type.
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 23, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against RGP Out" Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 6, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtType2.TextBox1.Text = "Challan Reversal" Then
            ' 'Challan Reversal' is routed by voucher type: InventryVchtype 4 or 39 passes 16, and
            ' type 11 passes 17. Unlike the RectypeAdjustID 17 path above, these branches pass the
            ' caller's PendingRefCode through without rebuilding it.
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 16, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf InventryVchtype = 11 And txtType2.TextBox1.Text = "Challan Reversal" Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 17, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf InventryVchtype = 11 And txtMode.TextBox1.Text = "Sales Challan" And (txtType2.TextBox1.Text = "Against Order" Or txtType2.TextBox1.Text = "Against Open Order") Then
            ' These branches test the voucher type, the txtMode text and the txtType2 text
            ' together. Both order texts pass mode 4, for a sales challan on type 11 and for a
            ' purchase challan on type 4 or 39.
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Purchase Challan" And (txtType2.TextBox1.Text = "Against Order" Or txtType2.TextBox1.Text = "Against Open Order") Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf InventryVchtype = 11 And txtMode.TextBox1.Text = "Sales Challan" And txtType2.TextBox1.Text = "Against Quote" Then
            ' Quote-based challans pass 5 on either side. A purchase challan against a requisition
            ' passes 15, and 'Received after Job Work' against a job order passes 20.
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Purchase Challan" And txtType2.TextBox1.Text = "Against Quote" Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 5, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Purchase Challan" And txtType2.TextBox1.Text = "Against Requisition" Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 15, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf (InventryVchtype = 4 Or InventryVchtype = 39) And txtMode.TextBox1.Text = "Received after Job Work" And txtType2.TextBox1.Text = "Against Job Order" Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 20, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf InventryVchtype = 39 And txtType2.TextBox1.Text = "Jobwork Transfer" And txtType2.TextBox1.Text = "Against Job Order" Then
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf InventryVchtype = 11 And txtMode.TextBox1.Text = "Issued after Job Work" And txtType2.TextBox1.Text = "Against Job Order" Then
            ' Issue after job work against a job order on type 11 passes 4, the same mode the
            ' order-based challans use.
            UdtPendingSaleVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, 4, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf InventryVchtype = 2 And txtType2.TextBox1.Text = "Against Job Charges" Then
            ' Job-charge and job-work cases call LoadPendingSaleInvVch_ref_JobWorkSales_DLL
            ' instead of the MasterStuctures loader, with mode 29 for InventryVchtype 2 and mode
            ' 12 for type 9.
            UdtPendingSaleVch = LoadPendingSaleInvVch_ref_JobWorkSales_DLL(PendingVchCode, InventryVchtype, ModVchCode, 29, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf InventryVchtype = 9 And txtType2.TextBox1.Text = "Against Job Work" Then
            UdtPendingSaleVch = LoadPendingSaleInvVch_ref_JobWorkSales_DLL(PendingVchCode, InventryVchtype, ModVchCode, 12, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        End If

        ' Copies the loaded item array, consumed-item array and bill-sundry array into the form's
        ' vchData. All grid filling below reads vchData, not the loader result. GridInfoConsumed
        ' is taken from UdtPendingSaleVch_Cons, which only the 41/type 8 branch fills.
        vchData.GridInfo = UdtPendingSaleVch.GridInfo
        vchData.GridInfoConsumed = UdtPendingSaleVch_Cons.GridInfoConsumed
        vchData.GridBSInfo = UdtPendingSaleVch.GridBSInfo
        ' The three salesman slots are copied field by field from the shared
        ' MasterStuctures.udtVchSalemanDetail, not from UdtPendingSaleVch.
        vchData.udtSalesman.SpecifySalesman1 = MasterStuctures.udtVchSalemanDetail.SpecifySalesman1
        vchData.udtSalesman.SalesmanName1 = MasterStuctures.udtVchSalemanDetail.SalesmanName1
        vchData.udtSalesman.Mode1 = MasterStuctures.udtVchSalemanDetail.Mode1
        vchData.udtSalesman.Commission1 = MasterStuctures.udtVchSalemanDetail.Commission1
        vchData.udtSalesman.CommissionAmt1 = MasterStuctures.udtVchSalemanDetail.CommissionAmt1

        vchData.udtSalesman.SpecifySalesman2 = MasterStuctures.udtVchSalemanDetail.SpecifySalesman2
        vchData.udtSalesman.SalesmanName2 = MasterStuctures.udtVchSalemanDetail.SalesmanName2
        vchData.udtSalesman.Mode2 = MasterStuctures.udtVchSalemanDetail.Mode2
        vchData.udtSalesman.Commission2 = MasterStuctures.udtVchSalemanDetail.Commission2
        vchData.udtSalesman.CommissionAmt2 = MasterStuctures.udtVchSalemanDetail.CommissionAmt2

        vchData.udtSalesman.SpecifySalesman3 = MasterStuctures.udtVchSalemanDetail.SpecifySalesman3
        vchData.udtSalesman.SalesmanName3 = MasterStuctures.udtVchSalemanDetail.SalesmanName3
        vchData.udtSalesman.Mode3 = MasterStuctures.udtVchSalemanDetail.Mode3
        vchData.udtSalesman.Commission3 = MasterStuctures.udtVchSalemanDetail.Commission3
        vchData.udtSalesman.CommissionAmt3 = MasterStuctures.udtVchSalemanDetail.CommissionAmt3

        ' The sale/purchase type code is shown by name through MasterCode2Name. STypes is then
        ' reloaded from the sale type master for that code, with 0 as the second argument; the
        ' same load is repeated near the end just before OnEnterSTPT_Type.
        vchData.SalePurType = UdtPendingSaleVch.SalePurType
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)

        ' The pending voucher's party billing details replace those in vchData field by field.
        ' They are then mirrored into the shared GST report detail below, so the two copies agree.
        vchData.udtBillingDetail.AadharNo = UdtPendingSaleVch.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = UdtPendingSaleVch.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = UdtPendingSaleVch.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = UdtPendingSaleVch.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = UdtPendingSaleVch.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = UdtPendingSaleVch.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = UdtPendingSaleVch.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = UdtPendingSaleVch.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = UdtPendingSaleVch.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = UdtPendingSaleVch.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = UdtPendingSaleVch.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = UdtPendingSaleVch.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = UdtPendingSaleVch.udtBillingDetail.TypeDealer

        '70084
        MasterStuctures.udtVchGSTReportDetail.AadharNo = vchData.udtBillingDetail.AadharNo
        ' Together with the AadharNo line just above, this mirrors the billing details into the
        ' shared MasterStuctures.udtVchGSTReportDetail. Both then hold the same party name,
        ' address lines, GSTIN, PAN, state and dealer type for the loaded voucher.
        MasterStuctures.udtVchGSTReportDetail.Add1 = vchData.udtBillingDetail.Add1
        MasterStuctures.udtVchGSTReportDetail.Add2 = vchData.udtBillingDetail.Add2
        MasterStuctures.udtVchGSTReportDetail.Add3 = vchData.udtBillingDetail.Add3
        MasterStuctures.udtVchGSTReportDetail.Add4 = vchData.udtBillingDetail.Add4
        MasterStuctures.udtVchGSTReportDetail.EmailName = vchData.udtBillingDetail.EmailName
        MasterStuctures.udtVchGSTReportDetail.GSTReportBasis = vchData.udtBillingDetail.GSTReportBasis
        MasterStuctures.udtVchGSTReportDetail.GSTTin = vchData.udtBillingDetail.GSTTin
        MasterStuctures.udtVchGSTReportDetail.ITPan = vchData.udtBillingDetail.ITPan
        MasterStuctures.udtVchGSTReportDetail.MobileNo = vchData.udtBillingDetail.MobileNo
        MasterStuctures.udtVchGSTReportDetail.PartyName = vchData.udtBillingDetail.PartyName
        MasterStuctures.udtVchGSTReportDetail.StateName = vchData.udtBillingDetail.StateName
        MasterStuctures.udtVchGSTReportDetail.TypeDealer = vchData.udtBillingDetail.TypeDealer

        ' Counts the filled item rows. The loop stops at the first entry whose ItemCode is 0 and
        ' leaves i at that index, so four loaded lines give i = 4. The item array is treated as
        ' ending at its first zero ItemCode, and i later serves as the progress-bar denominator.
        For i = 0 To 999
            If vchData.GridInfo(i).ItemCode = 0 Then
                Exit For
            End If
        Next

        ' Main pass over the loaded items. Each row up to the first zero ItemCode is written into
        ' KpGridW1 row k, which must already exist in the grid, and is then mirrored into tran2
        ' and VchBinItem for this FormID.
        Dim j, k, l As Integer
        For k = 0 To 999
            If vchData.GridInfo(k).ItemCode = 0 Then
                Exit For
            Else
                ' The tracking id and item name go in first. The name in this cell also builds the
                ' picture path when k is 0.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TrackingID).Value = vchData.GridInfo(k).TrackID
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItmName).Value = vchData.GridInfo(k).ItemName '3
                If k = 0 And ItemImage.Enabled Then
                    ' Row 0's item name builds the path ImgItmFolder\<item name>.jpg. The picture
                    ' is set only while the control is enabled, and later rows leave it alone.
                    ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(k).Cells(GrdTag_ItmName).Value & ".jpg"
                End If
                If k = 0 And PictureBox1.Enabled Then
                    PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(k).Cells(GrdTag_ItmName).Value & ".jpg"
                End If

                ' The progress bar is made visible for each row and is not hidden again within
                ' this routine.
                KpBackScreen1.ProgBar.Visible = True
                ' Progress is a percentage of the rows counted above: with i = 4, row k = 3 shows
                ' 75. i is at least 1 here, because this branch runs only for a non-zero ItemCode,
                ' which the counting loop also passed.
                KpBackScreen1.ProgBar.Value = CInt(k * 100 / i)

                ' Lets the progress bar repaint during the fill. It also processes any other
                ' pending window messages in the middle of this load.
                System.Windows.Forms.Application.DoEvents()

                ' Alias names, the account-post name and the price category are copied as text.
                ' The account-post name is turned back into a code later, for the tran2 update.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(k).ItemAliasName '3
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Alias).Value = vchData.GridInfo(k).ItemAlias '3
                KpGridW1.Grid.Rows(k).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(k).AccPostName_name '3
                KpGridW1.Grid.Rows(k).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(k).ItemPriceCategory '3
                ' The item group name is found in two steps: item code to parent group code, then
                ' that code to a name.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name( _
                                    C_MS.MasterCode2ParGrpCode(vchData.GridInfo(k).ItemCode)) '3

                ' Free quantity sign depends on the voucher type. For types in this first list the
                ' stored value is shown negated, so FreeMU -3 displays as 3. For types in the
                ' ElseIf list it is shown as stored, and any other type leaves these cells
                ' untouched. The same two lists recur for FreeAU, FreeSU, Qty and the footer
                ' labels.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    ' FreeQty is set from FreeMU here, unformatted. It is replaced later by the
                    ' formatted FreeQty value in the unit-selection block.
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(k).FreeMU * -1 '4.5
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(k).FreeMU * -1 '4.5
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(k).FreeMU '4.5
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(k).FreeMU '4.5
                End If
                ' Conversion factors use the alternate-unit and sub-unit decimal settings. ConFSU
                ' is written a second time below with the same value.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(k).ConFAU, ConfInventoryVij.AltQtyDecimal)  '4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(k).ConFSU, ConfInventoryVij.SubUnitDecimal)  '4
                ' The list price for all units and the rate per unit go in unformatted.
                ' RatePerUnit may be replaced later by the list price of the unit named in
                ' PerUnitSelection.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(k).ListPriceAllUnit
                KpGridW1.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(k).RatePerUnit

                KpGridW1.Grid.Rows(k).Cells(GrdTag_BCN).Value = vchData.GridInfo(k).BCN '4.5
                ' Para1 to Para5 are written here and again after the description copy further
                ' down, with the same values.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para1).Value = vchData.GridInfo(k).Para1 '3

                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para2).Value = vchData.GridInfo(k).Para2 '3
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para3).Value = vchData.GridInfo(k).Para3 '4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para4).Value = vchData.GridInfo(k).Para4 '4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para5).Value = vchData.GridInfo(k).Para5 '3

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    ' Alternate-unit free quantity follows the same sign rule and is formatted
                    ' with QtyDecimal, not AltQtyDecimal.
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU * -1, ConfInventoryVij.QtyDecimal) '4
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU, ConfInventoryVij.QtyDecimal) '4
                End If
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(k).ConFSU, ConfInventoryVij.SubUnitDecimal)  '4
                ' The raw ConFTypeSU number goes in first. For values 0 to 3 it is replaced below
                ' by a unit pair such as 'Sub/Alt'; any other value stays as the number.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(k).ConFTypeSU   '4

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    ' Sub-unit free quantity also uses QtyDecimal and the type-based sign.
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU * -1, ConfInventoryVij.QtyDecimal) '4
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU, ConfInventoryVij.QtyDecimal) '4
                End If

                ' List and net prices use ItemPriceDecimal, while the three quantities each use
                ' the decimal setting of their own unit.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(k).ListPriceMU, ConfInventoryVij.ItemPriceDecimal) '4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(k).MainQty, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(k).AltQty, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(k).SubQty, ConfInventoryVij.SubUnitDecimal)

                ' The unit names must be in place before the Qty, conversion-type and rate blocks
                ' below, because those blocks compare these cells to choose their values.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = vchData.GridInfo(k).GrdTag_UnitName
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(k).MainUnitName
                KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(k).AltUnitName
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(k).SubUnitName

                ' For 'Against Work Order' the entry unit is forced to the main unit, so the Qty
                ' block below takes MainQty.
                If txtType2.TextBox1.Text = "Against Work Order" Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value
                End If

                '69101
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    ' Qty shows the quantity of whichever unit matches the Unit cell, with that
                    ' unit's decimals. For example, if Unit equals AltUnit, AltQty is shown with
                    ' AltQtyDecimal; if no name matches, Qty keeps its previous value. For this
                    ' first type list the formatted FreeQty is negated.
                    If KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then '4.5
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).MainQty, ConfInventoryVij.QtyDecimal) '4.5
                    ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then '4.5
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).AltQty, ConfInventoryVij.AltQtyDecimal) '4.5
                    ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then '4.5
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).SubQty, ConfInventoryVij.SubUnitDecimal) '4.5
                    End If
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(k).FreeQty * -1, ConfInventoryVij.QtyDecimal) '4.5
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(k).FreeUnitName '4.5

                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                    ' Same choice for the second type list, without negation. For example, Unit
                    ' 'Box' matching AltUnit 'Box' puts AltQty into Qty.
                    If KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then '4.5
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).MainQty, ConfInventoryVij.QtyDecimal) '4.5
                    ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then '4.5
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).AltQty, ConfInventoryVij.AltQtyDecimal) '4.5
                    ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then '4.5
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).SubQty, ConfInventoryVij.SubUnitDecimal) '4.5
                    End If
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(k).FreeQty, ConfInventoryVij.QtyDecimal) '4.5
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(k).FreeUnitName '4.5
                End If

                ' ConFTypeAU 0 shows alternate over main (for example 'Box/Pcs') and 1 shows the
                ' reverse. Any other value leaves the cell as it was.
                If vchData.GridInfo(k).ConFTypeAU = 0 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value '4
                End If
                If vchData.GridInfo(k).ConFTypeAU = 1 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value '4
                End If

                ' ConFTypeSU selects one of four unit pairs: 0 sub/alt, 1 alt/sub, 2 sub/main, 3
                ' main/sub.
                If vchData.GridInfo(k).ConFTypeSU = 0 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value '4
                End If

                If vchData.GridInfo(k).ConFTypeSU = 1 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value '4
                End If
                If vchData.GridInfo(k).ConFTypeSU = 2 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value '4
                End If

                If vchData.GridInfo(k).ConFTypeSU = 3 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value '4
                End If

                ' The discount and markup structure names and the material centre name are copied
                ' as text. The material centre code goes to tran2 and VchBinItem further down.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(k).ItemDisStrature
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(k).ItemMarkStrature
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MC).Value = vchData.GridInfo(k).MatCentName '2

                ' Info is read only when it is an allocated array, and only its first entry
                ' supplies the three additional-field numbers.
                If IsArray(udtAddFieldMultiple_Details(k).Info) Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber1 '4
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber2 '4
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber3 '4
                End If

                '69102
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    ' Rewrites all three free quantities with QtyDecimal formatting and the same
                    ' sign rule. These are the values the cells keep, and FreeMU here replaces the
                    ' unformatted value written near the start of the row.
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeMU * -1, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU * -1, ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeMU, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU, ConfInventoryVij.QtyDecimal)
                End If

                ' The additional fields and the twenty descriptions go into tmpUdtVchInfo(k), not
                ' the grid. Desc1 maps to ItemDesc(0) and so on up to Desc20 at ItemDesc(19).
                tmpUdtVchInfo(k).AddFld = vchData.GridInfo(k).AddFld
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
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para1).Value = vchData.GridInfo(k).Para1 '3
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para2).Value = vchData.GridInfo(k).Para2 '3
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para3).Value = vchData.GridInfo(k).Para3 '4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para4).Value = vchData.GridInfo(k).Para4 '4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Para5).Value = vchData.GridInfo(k).Para5 '3

                ' NetAmt uses the currency decimal setting, while the GST percentages and amounts
                ' below are fixed at two decimals.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace) '4

                KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(k).IGSTPer, 2)  '4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(k).CGSTPer, 2) '4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(k).SGSTPer, 2)  '4

                KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).IGSTAmt, 2)  '4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).CGSTAmt, 2) '4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).SGSTAmt, 2)  '4

                ' The alternate and sub-unit list prices are kept at two decimals. The
                ' rate-per-unit block below reads these cells back and reformats them with
                ' ItemPriceDecimal.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(k).ListPriceAU, 2) '4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(k).ListPriceSU, 2) '4

                ' Discount percentages are formatted with two decimals before
                ' discountDecimalsetting runs for this row.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount1, 2) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount2, 2) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount3, 2) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount4, 2) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount5, 2) '4.5

                '71019
                Call discountDecimalsetting(k)

                '71019
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5

                KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt1, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt2, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt3, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt4, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt5, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5

                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5

                ' Markup amounts and the total discount and markup are fixed at two decimals.
                ' TotalDis and TotalMrk are replaced further down by their unformatted values.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt1, 2) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt2, 2) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt3, 2) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt4, 2) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt5, 2) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(k).TotalDiscount, 2) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(k).TotalMarkup, 2) '4.5

                ' The GST amounts are written again here with the same two-decimal formatting,
                ' followed by MRP and the net price for all units.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).IGSTAmt, 2)  '4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).CGSTAmt, 2) '4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).SGSTAmt, 2)  '4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(k).ItemMRP, 2) '4
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal) '4.5

                '70067
                KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(k).PerUnitSelectionName '4.5
                ' The rate per unit follows the PerUnitSelection name. If it matches the main,
                ' alternate or sub unit, that unit's list price is copied and reformatted with
                ' ItemPriceDecimal; for example, PerUnitSelection 'Box' equal to AltUnit 'Box'
                ' takes ListPriceAU. With no match, the RatePerUnit written earlier from GridInfo
                ' stays.
                If KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then '4.5
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal) '4.5
                ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then '4.5
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceAU).Value, ConfInventoryVij.ItemPriceDecimal) '4.5
                ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then '4.5
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceSU).Value, ConfInventoryVij.ItemPriceDecimal) '4.5
                End If

                ' Net prices per main, alternate and sub unit use ItemPriceDecimal, like the other
                ' price cells.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceMU, ConfInventoryVij.ItemPriceDecimal) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceAU, ConfInventoryVij.ItemPriceDecimal) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceSU, ConfInventoryVij.ItemPriceDecimal) '4.5

                ' These unformatted values replace the formatted TotalDis and TotalMrk written
                ' above, so those two cells end up holding the raw numbers.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(k).TotalDiscount
                KpGridW1.Grid.Rows(k).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(k).AfterDiscount
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(k).TotalMarkup
                KpGridW1.Grid.Rows(k).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(k).AmtBeforeTax, 2)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(k).TaxAmt
                KpGridW1.Grid.Rows(k).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(k).HSNCode
                ' TaxType is set from GridInfo here. It is overwritten below with a label whenever
                ' udtInventryGridDetails(k).TaxType is 0 to 4.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = vchData.GridInfo(k).TaxType


                ' Per-row salesman names, modes, percentages, amounts and applied flags for the
                ' three slots are copied unformatted.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(k).Saleman1 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(k).Saleman2 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(k).Saleman3 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(k).SalemanMode1 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(k).SalemanMode2 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(k).SalemanMode3 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(k).SalemanPer1 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(k).SalemanPer2 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(k).SalemanPer3 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(k).SalemanAmt1 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(k).SalemanAmt2 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(k).SalemanAmt3 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(k).SpcSalemanApplied1 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(k).SpcSalemanApplied2 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(k).SpcSalemanApplied3 '4.5
                ' The label comes from udtInventryGridDetails(k), not from vchData.GridInfo: 0
                ' Exempt, 1 Zero Rated, 2 Nil Rated, 3 Non GST, 4 Taxable. Any other value leaves
                ' the earlier cell value.
                If udtInventryGridDetails(k).TaxType = 0 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Exempt"
                ElseIf udtInventryGridDetails(k).TaxType = 1 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Zero Rated"
                ElseIf udtInventryGridDetails(k).TaxType = 2 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Nil Rated"
                ElseIf udtInventryGridDetails(k).TaxType = 3 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Non GST"
                ElseIf udtInventryGridDetails(k).TaxType = 4 Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Taxable"
                End If

                ' Multi-currency amounts, currency code and rate also come from
                ' udtInventryGridDetails at the same row index as the grid.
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

                ' Discount and markup account names and amounts are copied without formatting.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(k).DiscountAccount1 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(k).DiscountAccount2 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(k).DiscountAccount3 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(k).DiscountAccount4 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(k).DiscountAccount5 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(k).MarkupAccount1 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(k).MarkupAccount2 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(k).MarkupAccount3 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(k).MarkupAccount4 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(k).MarkupAccount5 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(k).DiscountAmount1 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(k).DiscountAmount2 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(k).DiscountAmount3 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(k).DiscountAmount4 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(k).DiscountAmount5 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(k).MarkupAmount1 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(k).MarkupAmount2 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(k).MarkupAmount3 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(k).MarkupAmount4 '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(k).MarkupAmount5 '4.5

                '70034
                KpGridW1.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(k).ItemOrginalTaxCategory_IGST '4.5
                ' The original tax categories and tax account posts for IGST, CGST and SGST are
                ' copied as loaded.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(k).ItemOrginalTaxCategory_CGST '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(k).ItemOrginalTaxCategory_SGST '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(k).AccPostTax_IGST '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(k).AccPostTax_CGST '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(k).AccPostTax_SGST '4.5

                ' The cess and additional-cess account posts are read back from these cells by the
                ' tran2 update below.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(k).AccPostTaxableNameCess '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(k).AccPostTaxableNameACess '4.5

                ' The bill-sundry adjustment for the item is copied as loaded.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(k).ItemAfterBSundryAdjustment '4.5

                ' The price-list index is written raw first. The block below may replace it and
                ' add the list name.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(k).ItemMultiPriceLst
                ' Price-list selection is skipped for the work-order, requisition, indent and
                ' production-order texts and for 'Job Order'.
                If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                    '69143 and 70149
                    If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(k).ItemMultiPriceLst = -10 Then
                        vchData.GridInfo(k).ItemMultiPriceLst = 0
                    End If
                    ' A single-item list or the value -10 resets the index to 0 just above. An
                    ' index is applied only when it is above 0 and below the item count. For
                    ' example, four items and index 2 select the third entry and copy its text
                    ' into ItemMultiPriceName, while index 0 or 4 changes nothing. The selection
                    ' is made on txtFindIDPostion's list box, so that box's selected entry moves
                    ' with each row.
                    If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(k).ItemMultiPriceLst And vchData.GridInfo(k).ItemMultiPriceLst > 0 Then
                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(k).ItemMultiPriceLst
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(k).ItemMultiPriceLst
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                End If
                If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then '18/06/2018
                    ' For InventryVchtype 5 against an indent, the list price is replaced by the
                    ' item's costing at the row's material centre on the voucher date, with the
                    ' three trailing arguments 0. The net price for all units is set to that
                    ' value, and GridCellEditCalculate recalculates row k from the list price.
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(k).ItemCode, vchData.GridInfo(k).MatCentCode, vchData.VchDate, 0, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal) '4.5
                    Call GridCellEditCalculate(GrdTag_ListPriceMU, k, True)
                End If
                If InventryVchtype = 11 And txtType2.TextBox1.Text = "Against Work Order" Then '18/06/2018
                    ' For type 11 against a work order, the costing uses the voucher's own
                    ' material centre and GlobalVariables.DateValidation_Date, and the net price
                    ' is formatted with two decimals. The MC cell takes the text of txtMatCent,
                    ' and GridCellEditCalculate is called with row 0 and False.
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(k).ItemCode, vchData.MatCent, GlobalVariables.DateValidation_Date, 0, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value, 2) '4.5
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_MC).Value = txtMatCent.TextBox1.Text
                    Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                End If

                KpGridW1.Grid.Rows(k).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(k).GrdTag_RefGrpName '4.5
                ' Val turns the credit-days text into a number and gives 0 when the text starts
                ' with no digits: '30 days' becomes 30 and 'n/a' becomes 0. CDbl on the notional
                ' amount and percentage instead raises an error for non-numeric text.
                KpGridW1.Grid.Rows(k).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(k).GrdTag_RefGrpCreditDays) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(k).NotionalAmt) '4.5
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(k).NotionalPer) '4.5

                '70070
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(k).ItemSerialNo

                ' Makes sure a tran2 row exists for this FormID and SrNo k before the UPDATE
                ' statements below. A bare row is inserted only when the select finds none, so
                ' reloading the same row does not add a duplicate.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where srno = " & k & " and  FormID = '" & FormID & "' ", 1)
                If rss_vchData2.RecordCount = 0 Then
                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & k & " )"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If

                ' Resets BSunOtherNature to 0 on every tran2 row of this form, not only row k, and
                ' the reset runs again for each item row.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Stores the unit codes and material centre for row k. The account-post name is
                ' turned back into a code with MasterName2Code(…, 2, 0) and written to both
                ' ItemAccountPost and AccPostName. PerUnitSelection, UnitSelection and FreeUnit
                ' are all set to the main unit code, whatever unit the grid shows.
                tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(k).Cells(GrdTag_AccountPost).Value, 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(k).Cells(GrdTag_AccountPost).Value, 2, 0) & _
                    ", SubUnit = " & vchData.GridInfo(k).SubUnit & ", AltUnit = " & vchData.GridInfo(k).AltUnit & _
                    ", MainUnit = " & vchData.GridInfo(k).MainUnit & ", PerUnitSelection = " & vchData.GridInfo(k).MainUnit & _
                    ", UnitSelection = " & vchData.GridInfo(k).MainUnit & ", FreeUnit = " & vchData.GridInfo(k).MainUnit & _
                    ", MatCentCode = " & vchData.GridInfo(k).MatCentCode & " where SrNo = " & k & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' The cess account posts are taken from the grid cells filled earlier and placed
                ' unquoted into the statement, so those cells must hold numeric codes for it to
                ' run.
                tmpQry_vchdata = "UPDATE tran2 SET AccPostTaxableNameCess = " & KpGridW1.Grid.Rows(k).Cells(GrdTag_CessAccPost).Value & " , AccPostTaxableNameACess = " & KpGridW1.Grid.Rows(k).Cells(GrdTag_ACessAccPost).Value & _
                     "   where SrNo = " & k & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Every row gets the same NotionalCalculateOn value from GlobalTmpNotionalCalOn.
                ' Update_GridValues then runs for this row on the Qty column, once the tran2 row
                ' is complete.
                tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & k & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                Call Update_GridValues(k, GrdTag_Qty, False, True, True, False)

                ' Records this row's additional-field changes, then moves the current cell to row
                ' k so that CurrentRow.Index in the bin statements below equals k.
                InsertModifyGridAddFeildChanges(k)
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(k).Cells(0)

                ' Bin rows are keyed by GridSrNo = row index + 1, so row 0 uses 1. Deleting first
                ' means a reload replaces the row's bin entry instead of adding a second one.
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
                ' When txtMatCent2 is hidden, both bin codes come from the row's material centre;
                ' when it is visible, the second bin code is looked up from vchData.Party.
                ' Quantities include free stock, so MainQty 10 with FreeMU 2 stores 12. NetAmt
                ' fills three value columns, and because the statement lists values without column
                ' names, their order must match VchBinItem's column order.
                If txtMatCent2.Visible = False Then
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & _
                        "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & _
                        "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If

            End If
        Next

        ' Second pass, run once every row is in the grid. Each loaded row is recalculated from its
        ' main quantity, given its row settings and re-recorded for additional fields, stopping at
        ' the first zero ItemCode.
        Dim m, n As Integer
        m = 0
        For n = 0 To 999
            m = n
            If vchData.GridInfo(n).ItemCode = 0 Then
                Exit For
            End If
            Call GridEditCalculate(GrdTag_MainQty, m, True)

            Call UpdateRowSetting(m, GrdTag_ItmName, 0) '3
            InsertModifyGridAddFeildChanges(m)
        Next

        Dim p, q As Integer
        ' Bill-sundry rows, up to 100, go into KpGridW2. The loop stops immediately when
        ' GridBSInfo was not loaded, and otherwise at the first zero BSCode.
        For p = 0 To 99
            If IsNothing(vchData.GridBSInfo) Then Exit For
            If vchData.GridBSInfo(p).BSCode = 0 Then
                Exit For
            Else
                ' The sundry name, calculation basis, type and amount are copied; the amount uses
                ' the currency decimal setting and the rate uses two decimals.
                KpGridW2.Grid.Rows(p).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(p).BSundryName '2.5
                KpGridW2.Grid.Rows(p).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(p).Calculate '2.5
                KpGridW2.Grid.Rows(p).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(p).Percentage, 2) '2.5
                KpGridW2.Grid.Rows(p).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(p).Calculate '2.5
                KpGridW2.Grid.Rows(p).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(p).BSType '2.5
                KpGridW2.Grid.Rows(p).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(p).Amount, ConfDefaultInfoVij.CurrencyDecimalPlace) '2.5
                ' The account-post values pass through KPCurrencyFormat with two decimals, like
                ' amounts. BSCalculateOn is written twice with the same value.
                KpGridW2.Grid.Rows(p).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(p).AccountPost, 2) '2.5
                KpGridW2.Grid.Rows(p).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(p).AccountPartyPost, 2) '2.5
                ' How the sundry rate applies is shown as a suffix: '%' for percentage, '/MU' per
                ' main quantity, '/AU' per alternate, '/SU' per sub quantity. Any other value
                ' blanks both the suffix and the rate cell.
                If vchData.GridBSInfo(p).BSPerRs = GlobalConstant.BSFedAs_Percentage Then '1
                    KpGridW2.Grid.Rows(p).Cells(GrdTag_BSPerRs).Value = "%" '1
                ElseIf vchData.GridBSInfo(p).BSPerRs = GlobalConstant.BSFedAs_PerMainQty Then '3
                    KpGridW2.Grid.Rows(p).Cells(GrdTag_BSPerRs).Value = "/MU" '3
                ElseIf vchData.GridBSInfo(p).BSPerRs = GlobalConstant.BSFedAs_PerAltQty Then '3
                    KpGridW2.Grid.Rows(p).Cells(GrdTag_BSPerRs).Value = "/AU" '3
                ElseIf vchData.GridBSInfo(p).BSPerRs = GlobalConstant.BSFedAs_PerSubQty Then '3
                    KpGridW2.Grid.Rows(p).Cells(GrdTag_BSPerRs).Value = "/SU" '3
                Else '2.5
                    KpGridW2.Grid.Rows(p).Cells(GrdTag_BSPerRs).Value = "" '2.5
                    KpGridW2.Grid.Rows(p).Cells(GrdTag_BSAtRate).Value = "" '2.5
                End If
                ' The multi-currency amount, code and rate and the adjustment value are copied
                ' unformatted.
                KpGridW2.Grid.Rows(p).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(p).BS_MultiCurrency '2.5
                KpGridW2.Grid.Rows(p).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(p).BS_CurrCode '2.5
                KpGridW2.Grid.Rows(p).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(p).BS_CurrRate '2.5
                KpGridW2.Grid.Rows(p).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(p).BS_Adjustment '2.5

                '70140
                If vchData.GridBSInfo(p).BS_NonAffectiveNature = 1 Then
                    ' Rows whose BS_NonAffectiveNature is 1 get a star in the row header, so the
                    ' third row reads '3 *'.
                    KpGridW2.Grid.Rows(p).HeaderCell.Value = ((p + 1) & " *").ToString()
                End If
            End If
        Next

        Dim r, st As Integer
        ' Once all sundry rows are written, UpdateBSunRowSetting runs for each on the amount
        ' column, with the same stops for a Nothing array and a zero BSCode.
        For r = 0 To 99
            If IsNothing(vchData.GridBSInfo) Then Exit For
            If vchData.GridBSInfo(r).BSCode = 0 Then
                Exit For
            Else
                Call UpdateBSunRowSetting(r, GrdTag_BSAmount, True, True)
            End If
        Next

        ' RectypeAdjustID 29 clears the sale-type box and its list text. Every other case runs
        ' CallCmdTaxF4click instead.
        If vchData.RectypeAdjustID = 29 Then
            txtSaleType.TextBox1.Text = ""
            txtSaleType.ListBox1.Text = ""
        Else
            CallCmdTaxF4click()
        End If

        ' The consumed grid is filled only when GridInfoConsumed is an array, which depends on the
        ' loader that ran above.
        If IsArray(vchData.GridInfoConsumed) = False Then
        Else
            ' Mirrors the main pass on KpGridConsumed: row k takes GridInfoConsumed(k) until the
            ' first zero ItemCode, with the same sign rules, unit pairs and tax labels. The item
            ' picture is also set from the consumed grid's first row, so it replaces the picture
            ' chosen from the main grid.
            For k = 0 To 999
                If vchData.GridInfoConsumed(k).ItemCode = 0 Then
                    Exit For
                Else
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(k).ItemName '3
                    If k = 0 And ItemImage.Enabled Then
                        ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItmName).Value & ".jpg"
                    End If
                    If k = 0 And PictureBox1.Enabled Then
                        PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItmName).Value & ".jpg"
                    End If

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(k).ItemAliasName '3
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(k).ItemAlias '3
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(k).AccPostName_name '3
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(k).ItemPriceCategory '3
                    ' The item group name uses the same two-step lookup as the main grid, item to
                    ' parent group to name.
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name( _
                                        C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(k).ItemCode)) '3

                    ' The free quantity sign follows the same two voucher-type lists as the main
                    ' grid.
                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(k).FreeMU * -1 '4.5
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(k).FreeMU * -1 '4.5
                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(k).FreeMU '4.5
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(k).FreeMU '4.5
                    End If
                    ' Conversion factors, list price, rate, BCN and Para1 to Para5 are copied as
                    ' in the main grid; Para1 to Para5 are written again after the descriptions.
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).ConFAU, ConfInventoryVij.AltQtyDecimal)  '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).ConFSU, ConfInventoryVij.SubUnitDecimal)  '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(k).ListPriceAllUnit
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(k).RatePerUnit
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(k).BCN '4.5

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(k).Para1 '3
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(k).Para2 '3
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(k).Para3 '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(k).Para4 '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(k).Para5 '3

                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeAU * -1, ConfInventoryVij.QtyDecimal) '4
                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeAU, ConfInventoryVij.QtyDecimal) '4
                    End If

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).ConFSU, ConfInventoryVij.SubUnitDecimal)  '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(k).ConFTypeSU   '4

                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeSU * -1, ConfInventoryVij.QtyDecimal) '4
                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeSU, ConfInventoryVij.QtyDecimal) '4
                    End If

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).ListPriceMU, ConfInventoryVij.ItemPriceDecimal) '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal) '4.5
                    ' Quantities use the decimal setting of their own unit. The unit names below
                    ' must be set before the Qty and conversion-type blocks compare them.
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).MainQty, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).AltQty, ConfInventoryVij.AltQtyDecimal)
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).SubQty, ConfInventoryVij.SubUnitDecimal)

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(k).GrdTag_UnitName
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(k).MainUnitName
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(k).AltUnitName
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(k).SubUnitName

                    ' The entry unit is forced to the main unit for 'Against Work Order' here too,
                    ' so Qty takes MainQty.
                    If txtType2.TextBox1.Text = "Against Work Order" Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value
                    End If

                    ' Qty shows the quantity of the unit named in the Unit cell. FreeQty is
                    ' negated for the first type list and shown as stored for the second.
                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        If KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then '4.5
                            KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).MainQty, ConfInventoryVij.QtyDecimal) '4.5
                        ElseIf KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then '4.5
                            KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).AltQty, ConfInventoryVij.AltQtyDecimal) '4.5
                        ElseIf KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then '4.5
                            KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).SubQty, ConfInventoryVij.SubUnitDecimal) '4.5
                        End If
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeQty * -1, ConfInventoryVij.QtyDecimal) '4.5
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(k).FreeUnitName '4.5

                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        If KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then '4.5
                            KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).MainQty, ConfInventoryVij.QtyDecimal) '4.5
                        ElseIf KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then '4.5
                            KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).AltQty, ConfInventoryVij.AltQtyDecimal) '4.5
                        ElseIf KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then '4.5
                            KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).SubQty, ConfInventoryVij.SubUnitDecimal) '4.5
                        End If
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeQty, ConfInventoryVij.QtyDecimal) '4.5
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(k).FreeUnitName '4.5
                    End If


                    ' The conversion-type labels follow the same codes as the main grid; for
                    ' example, ConFTypeSU 2 gives 'Sub/Main'.
                    If vchData.GridInfoConsumed(k).ConFTypeAU = 0 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value '4
                    End If
                    If vchData.GridInfoConsumed(k).ConFTypeAU = 1 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltUnit).Value '4
                    End If

                    If vchData.GridInfoConsumed(k).ConFTypeSU = 0 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltUnit).Value '4
                    End If

                    If vchData.GridInfoConsumed(k).ConFTypeSU = 1 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubUnit).Value '4
                    End If
                    If vchData.GridInfoConsumed(k).ConFTypeSU = 2 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value '4
                    End If

                    If vchData.GridInfoConsumed(k).ConFTypeSU = 3 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubUnit).Value '4
                    End If

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(k).ItemDisStrature
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(k).ItemMarkStrature
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(k).MatCentName '2

                    ' The additional-field numbers are read from udtAddFieldMultiple_Details at
                    ' index k, the same index the main pass used.
                    If IsArray(udtAddFieldMultiple_Details(k).Info) Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber1 '4
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber2 '4
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber3 '4
                    End If

                    ' Final free quantities, formatted with QtyDecimal and the type-based sign.
                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeMU * -1, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeSU * -1, ConfInventoryVij.QtyDecimal)
                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeMU, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeAU, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(k).FreeSU, ConfInventoryVij.QtyDecimal)
                    End If

                    ' The additional fields and descriptions are written into tmpUdtVchInfo at
                    ' index k, the same array the main pass filled.
                    tmpUdtVchInfo(k).AddFld = vchData.GridInfoConsumed(k).AddFld
                    tmpUdtVchInfo(k).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(k).Desc1
                    tmpUdtVchInfo(k).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(k).Desc2
                    tmpUdtVchInfo(k).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(k).Desc3
                    tmpUdtVchInfo(k).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(k).Desc4
                    tmpUdtVchInfo(k).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(k).Desc5
                    tmpUdtVchInfo(k).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(k).Desc6
                    tmpUdtVchInfo(k).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(k).Desc7
                    tmpUdtVchInfo(k).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(k).Desc8
                    tmpUdtVchInfo(k).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(k).Desc9
                    tmpUdtVchInfo(k).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(k).Desc10
                    tmpUdtVchInfo(k).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(k).Desc11
                    tmpUdtVchInfo(k).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(k).Desc12
                    tmpUdtVchInfo(k).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(k).Desc13
                    tmpUdtVchInfo(k).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(k).Desc14
                    tmpUdtVchInfo(k).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(k).Desc15
                    tmpUdtVchInfo(k).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(k).Desc16
                    tmpUdtVchInfo(k).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(k).Desc17
                    tmpUdtVchInfo(k).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(k).Desc18
                    tmpUdtVchInfo(k).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(k).Desc19
                    tmpUdtVchInfo(k).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(k).Desc20
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(k).Para1 '3
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(k).Para2 '3
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(k).Para3 '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(k).Para4 '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(k).Para5 '3

                    ' NetAmt uses the currency decimals, and the GST percentages and amounts use
                    ' two decimals, as in the main grid.
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace) '4

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).IGSTPer, 2)  '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).CGSTPer, 2) '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).SGSTPer, 2)  '4

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).IGSTAmt, 2)  '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).CGSTAmt, 2) '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).SGSTAmt, 2)  '4

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).ListPriceAU, 2) '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).ListPriceSU, 2) '4

                    ' Unlike the main grid, consumed discount percentages use
                    ' ItemDiscountPriceDecimal, not two decimals, before discountDecimalsetting
                    ' runs.
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Discount1, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Discount2, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Discount3, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Discount4, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Discount5, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5

                    '71019
                    Call discountDecimalsetting(k)

                    '71019
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5

                    ' Discount amounts and markup rates use ItemDiscountPriceDecimal; Markup1 to
                    ' Markup5 are again written twice.
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).DisAmt1, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).DisAmt2, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).DisAmt3, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).DisAmt4, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).DisAmt5, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal) '4.5

                    ' Markup amounts and totals use two decimals. TotalDis and TotalMrk are later
                    ' replaced by raw values, as in the main grid.
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markamt1, 2) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markamt2, 2) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markamt3, 2) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markamt4, 2) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).Markamt5, 2) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).TotalDiscount, 2) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).TotalMarkup, 2) '4.5

                    ' The GST amounts, MRP and net price for all units are written again, with the
                    ' same formatting as the main grid.
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).IGSTAmt, 2)  '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).CGSTAmt, 2) '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).SGSTAmt, 2)  '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).ItemMRP, 2) '4
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal) '4.5

                    '70067
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(k).PerUnitSelectionName
                    ' The rate per unit comes from the list price of the unit named in
                    ' PerUnitSelection. Here it uses two decimals and three separate tests instead
                    ' of an ElseIf chain; with no match, the earlier RatePerUnit stays.
                    If KpGridConsumed.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then '4.5
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value, 2) '4.5
                    End If
                    If KpGridConsumed.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then '4.5
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceAU).Value, 2) '4.5
                    End If
                    If KpGridConsumed.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then '4.5
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceSU).Value, 2) '4.5
                    End If

                    ' Net prices per unit use ItemPriceDecimal, followed by the raw totals, amount
                    ' before tax, tax amount, HSN code and tax type.
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).NetPriceMU, ConfInventoryVij.ItemPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).NetPriceAU, ConfInventoryVij.ItemPriceDecimal) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).NetPriceSU, ConfInventoryVij.ItemPriceDecimal) '4.5

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(k).TotalDiscount
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(k).AfterDiscount
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(k).TotalMarkup
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(k).AmtBeforeTax, 2)
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(k).TaxAmt
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(k).HSNCode
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(k).TaxType


                    ' Salesman details for the three slots are copied unformatted.
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(k).Saleman1 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(k).Saleman2 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(k).Saleman3 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(k).SalemanMode1 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(k).SalemanMode2 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(k).SalemanMode3 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(k).SalemanPer1 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(k).SalemanPer2 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(k).SalemanPer3 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(k).SalemanAmt1 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(k).SalemanAmt2 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(k).SalemanAmt3 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(k).SpcSalemanApplied1 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(k).SpcSalemanApplied2 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(k).SpcSalemanApplied3 '4.5
                    ' The tax-type label uses udtInventryGridDetails(k), with the same 0 to 4
                    ' mapping as the main grid.
                    If udtInventryGridDetails(k).TaxType = 0 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Exempt"
                    ElseIf udtInventryGridDetails(k).TaxType = 1 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Zero Rated"
                    ElseIf udtInventryGridDetails(k).TaxType = 2 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Nil Rated"
                    ElseIf udtInventryGridDetails(k).TaxType = 3 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Non GST"
                    ElseIf udtInventryGridDetails(k).TaxType = 4 Then
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TaxType).Value = "Taxable"
                    End If

                    ' Multi-currency values come from udtInventryGridDetails at the same index k.
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(k).AmtBeforTax_MultiCurr
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).IGSTAmt_MultiCurr
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).CessIGSTAmt_MultiCurr
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).ACessIGSTAmt_MultiCurr
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).CGSTAmt_MultiCurr
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(k).SGSTAmt_MultiCurr
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(k).TaxAmt_MultiCurr
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(k).NetAmt_MultiCurr
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(k).CurrencyCode
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(k).CurrencyRate

                    ' Discount and markup account names and amounts are copied without formatting.
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(k).DiscountAccount1 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(k).DiscountAccount2 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(k).DiscountAccount3 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(k).DiscountAccount4 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(k).DiscountAccount5 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(k).MarkupAccount1 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(k).MarkupAccount2 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(k).MarkupAccount3 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(k).MarkupAccount4 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(k).MarkupAccount5 '4.5

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(k).DiscountAmount1 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(k).DiscountAmount2 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(k).DiscountAmount3 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(k).DiscountAmount4 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(k).DiscountAmount5 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(k).MarkupAmount1 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(k).MarkupAmount2 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(k).MarkupAmount3 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(k).MarkupAmount4 '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(k).MarkupAmount5 '4.5

                    '70034
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(k).ItemOrginalTaxCategory_IGST '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(k).ItemOrginalTaxCategory_CGST '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(k).ItemOrginalTaxCategory_SGST '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(k).AccPostTax_IGST '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(k).AccPostTax_CGST '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(k).AccPostTax_SGST '4.5

                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(k).ItemAfterBSundryAdjustment
                    '69144
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(k).ItemMultiPriceLst
                    ' Outside the excluded texts, -10 becomes 0, and any index below the item
                    ' count is selected, including 0. The main grid also requires the index to be
                    ' above 0; here index 0 with three items selects the first entry and writes
                    ' its name.
                    If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                        If vchData.GridInfoConsumed(k).ItemMultiPriceLst = -10 Then vchData.GridInfoConsumed(k).ItemMultiPriceLst = 0
                        If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(k).ItemMultiPriceLst Then

                            txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(k).ItemMultiPriceLst
                            KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(k).ItemMultiPriceLst
                            KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                        End If
                    End If

                    If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then '18/06/2018
                        ' For type 5 against an indent, the costing call also receives the row's
                        ' Qty cell as its fourth argument. The net price is set with two decimals,
                        ' and GridCellEditCalculate is called for row 0.
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(k).ItemCode, vchData.GridInfoConsumed(k).MatCentCode, vchData.VchDate, CDbl(KpGridConsumed.Grid.Rows(k).Cells(GrdTag_Qty).Value), 0, 0), ConfInventoryVij.ItemPriceDecimal)
                        KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value, 2) '4.5
                        Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If

                    ' The reference group, credit days and notional values use the same
                    ' conversions as the main grid: Val for the days, CDbl for the notional amount
                    ' and percentage.
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(k).GrdTag_RefGrpName '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(k).GrdTag_RefGrpCreditDays) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(k).NotionalAmt) '4.5
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(k).NotionalPer) '4.5

                    '70070
                    KpGridConsumed.Grid.Rows(k).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(k).ItemSerialNo

                    ' Consumed rows live in tran2 under SrNo k + 1000, so consumed row 2 uses 1002
                    ' and stays apart from main rows 0 to 999 of the same FormID. The row is
                    ' inserted only if it is missing.
                    rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where srno = " & k + 1000 & " and  FormID = '" & FormID & "' ", 1)
                    If rss_vchData2.RecordCount = 0 Then
                        tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                        tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & k + 1000 & " )"
                        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    End If

                    ' Resets BSunOtherNature for the whole form again, once per consumed row.
                    tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    ' Same unit, account-post and material-centre update as the main grid, aimed
                    ' at SrNo k + 1000. All three unit selections again take the main unit code.
                    tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AccountPost).Value, 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(k).Cells(GrdTag_AccountPost).Value, 2, 0) & _
                        ", SubUnit = " & vchData.GridInfoConsumed(k).SubUnit & ", AltUnit = " & vchData.GridInfoConsumed(k).AltUnit & _
                        ", MainUnit = " & vchData.GridInfoConsumed(k).MainUnit & ", PerUnitSelection = " & vchData.GridInfoConsumed(k).MainUnit & _
                        ", UnitSelection = " & vchData.GridInfoConsumed(k).MainUnit & ", FreeUnit = " & vchData.GridInfoConsumed(k).MainUnit & _
                        ", MatCentCode = " & vchData.GridInfoConsumed(k).MatCentCode & " where SrNo = " & k + 1000 & " and  FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    ' NotionalCalculateOn gets the same global value as the main rows.
                    tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & k + 1000 & " and  FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    ' Applies the consumed-row settings and records additional-field changes for
                    ' index k.
                    Call UpdateRowSetting_Consumed(k, GrdTag_ItmName, 0)
                    InsertModifyGridAddFeildChanges(k)

                    ' Consumed bin rows use GridSrNo = the consumed grid's current row index +
                    ' 1001, keeping them apart from the main grid's bin rows, which count from 1.
                    ' The delete comes before the insert, so each reload leaves one entry.
                    C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)

                    ' Same bin insert as the main grid: both bin codes come from the material
                    ' centre when txtMatCent2 is hidden, and otherwise the second comes from
                    ' vchData.Party. Quantities include free stock, NetAmt fills three columns,
                    ' and values are positional.
                    If txtMatCent2.Visible = False Then
                        C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & _
                        "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                    Else
                        C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & _
                            "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                    End If
                End If
            Next

            Dim Mc, Nc As Integer
            Mc = 0
            ' Recalculation pass for the consumed rows. It ends at the first row with a blank
            ' item-name cell or a zero ItemCode, whichever comes first.
            For Nc = 0 To 999
                Mc = Nc
                If KpGridConsumed.Grid.Rows(Nc).Cells(GrdTag_ItmName).Value = Nothing Then Exit For

                If vchData.GridInfoConsumed(Nc).ItemCode = 0 Then
                    Exit For
                End If

                ' Each consumed row is recalculated from its main quantity, then given its row
                ' settings.
                Call GridEditCalculate_Consumed(GrdTag_MainQty, Mc, True)
                Call UpdateRowSetting_Consumed(Mc, GrdTag_ItmName, 0)

            Next
        End If

        ' The footer totals follow the same sign rule as the rows. For the first type list,
        ' quantities are shown negated, and with free quantity enabled the label shows main and
        ' free as two numbers: lblQty -10 and lblFreeQty -2 give '10+2'.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, ConfInventoryVij.QtyDecimal) '2.5 '4.5
            If ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * -1, ConfInventoryVij.QtyDecimal) '2.5 '4.5
            End If
            ' The unit breakdown label is hidden unless alternate units are enabled. With sub
            ' units also enabled it shows both figures, as '(AU: x SU: y)'.
            lblAllQty.Visible = False '2.5
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = False Then '2
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, ConfInventoryVij.AltQtyDecimal) & ")" '2.5 '4.5
                lblAllQty.Visible = True '2.5
            End If
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = True Then '2
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * -1, ConfInventoryVij.SubUnitDecimal) & ")" '2.5 '4.5
                lblAllQty.Visible = True '2.5
            End If
            ' The amount label is not negated for either type list.
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, ConfDefaultInfoVij.CurrencyDecimalPlace) '2.5 '3
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            ' For the second type list, the free quantity is added into a single figure instead,
            ' so lblQty 10 and lblFreeQty 2 show 12.
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, ConfInventoryVij.QtyDecimal) '2.5 '4.5
            If ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty + vchData.FormsTotalLabels.lblFreeQty, ConfInventoryVij.QtyDecimal) '2.5 '4.5
            End If
            lblAllQty.Visible = False '2.5
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = False Then '2
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, ConfInventoryVij.AltQtyDecimal) & ")" '2.5 '4.5
                lblAllQty.Visible = True '2.5
            End If
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = True Then '2
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty, ConfInventoryVij.SubUnitDecimal) & ")" '2.5 '4.5
                lblAllQty.Visible = True '2.5
            End If
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, ConfDefaultInfoVij.CurrencyDecimalPlace) '2.5 '3
        End If

        ' The net total is shown with the currency decimals for every voucher type. Types outside
        ' both lists leave the other footer labels unchanged.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, ConfDefaultInfoVij.CurrencyDecimalPlace)  '3

        ' Reloads the sale-type master for the loaded sale type and runs OnEnterSTPT_Type, then
        ' InsertModifyGST_Info, before the totals are recomputed.
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
        OnEnterSTPT_Type()

        InsertModifyGST_Info()

        ' Totals and GST are recomputed in alternation: labels, tax, labels, bill sundries through
        ' recbillsun(0, 0), tax again, labels again. The last label update comes after the last
        ' tax update, so the labels shown reflect the final tax figures.
        Call UpdateFormTotalLabel(True)
        Call UpdateGSTTax(True)
        Call UpdateFormTotalLabel(True)
        Call recbillsun(0, 0)
        Call UpdateGSTTax(True)
        Call UpdateFormTotalLabel(True)
        ' Puts the current cell back on the first cell of the main grid, since the main pass moved
        ' it to each loaded row in turn.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)


    End Sub

End Class
