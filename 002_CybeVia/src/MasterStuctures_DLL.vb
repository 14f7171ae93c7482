' Loads stored voucher data into in-memory structures and into scratch tables keyed by a
' caller-supplied form identifier. LoadPendingSaleInvVch_ref_TrackFinishGoods_DLL takes a
' comma-separated list of voucher codes, checks it through VchCodeList, and totals three quantity
' columns of TrackFinishGoods per Srno into a TranSaleVchHeaderDetails.
' LoadPurItemDetail_forPurReturn_DLL reads one voucher's header, item lines, bill settlement and
' bill sundry lines into a GetPurItemDetails_DLL. For every item line it also clears and refills
' the scratch tables for bins, serial numbers, parameters, MRP rows, batches and bundles under the
' same FormID. Text placed between quotes in the built DELETE and INSERT strings goes through
' SqlText, and the purchase loader also writes into the shared arrays udtInventryGridDetails and
' udtAddFieldMultiple_Details.
#Region "Import"
Imports ADODB
Imports GALRAZO
Imports GALRAZO.Basic_Module.GlobalVariables
Imports GALRAZO.InventryVoucherUDT

#End Region

''' <summary>
''' A Module's members are shared across the program, so the public fields below hold one instance
''' each for the life of the process and keep their contents between calls.
''' </summary>
Module MasterStuctures_DLL

    ''' <summary>
    ''' Public array of udtMasterOpn records at module level; any code that can see this module
    ''' reads and writes the same array.
    ''' </summary>
    Public udtAccountRef_New_DLL() As InventryVoucherUDT.udtMasterOpn
    ''' <summary>
    ''' Single module-level settlement record shared by every caller, so its contents persist from
    ''' one call to the next.
    ''' </summary>
    Public udtVchSettlementDetail_DLL As InventryVoucherUDT.udtVchSettlement


    ''' <summary>
    ''' Result of LoadPurItemDetail_forPurReturn_DLL. The header fields come from the voucher's
    ''' Tran1 row, GridInfo holds its item lines (TranType 1), GridBSInfo holds its bill sundry
    ''' lines (TranType 2), and udtBillingDetail holds the last BillSettlement row read for the
    ''' voucher.
    ''' </summary>
    Public Structure GetPurItemDetails_DLL
        Public SalePurType As Long
        Public SalePurTypeName As String
        Public ItemMultiPriceLst As Integer
        ''' <summary>
        ''' MatCent is filled from Tran1.v2, and MatCentName from the Master1 name looked up for
        ''' that code.
        ''' </summary>
        Public MatCent As Long
        Public MatCentName As String
        Public CurrencyCode As Long
        Public CurrencyName As String
        ''' <summary>
        ''' The loader sizes this array to indices 0 to 999 before filling it, so at most 1000 item
        ''' lines fit; slots past the last line read stay at default values.
        ''' </summary>
        Public GridInfo() As TranInvBodyDetails
        ''' <summary>
        ''' The loader sizes this array to indices 0 to 100, so at most 101 bill sundry lines fit.
        ''' </summary>
        Public GridBSInfo() As InventryVoucherUDT.TranInvBSundry

        Public udtBillingDetail As udtVchGSTReport



    End Structure

    ''' <summary>
    ''' PencingVchCode must be a comma-separated list of whole numbers, because it is passed through
    ''' VchCodeList before it reaches SQL. The remaining optional parameters do not affect the
    ''' result in the shown body.
    ''' </summary>
    Public Function LoadPendingSaleInvVch_ref_TrackFinishGoods_DLL(ByVal PencingVchCode As String, _
     Optional ByVal Vchtype As Long = 0, _
     Optional ByVal CurrentVchcode As Long = 0, _
     Optional ByVal AgainstRefType As Long = 5, _
     Optional ByVal PenSrno As String = "", _
     Optional ByVal PenRefCode As String = "", _
     Optional ByVal ParaSrno As String = "") As TranSaleVchHeaderDetails
        'AgainstRefType=1=PurVch
        'AgainstRefType=5=Sale Order
        'AgainstRefType=8=Cancel Voucher
        Dim i As Integer = 0
        Dim n As Integer, m As Integer
        Dim rs, rs1, rs2, rsRefer As New ADODB.Recordset
        Dim rsRoot, rsRefer1, rsRefer2, rsBtAdj As Recordset
        Dim rstmp, rstmp1 As Recordset
        Dim VchStr As String

        ' n is the GridInfo slot that every TrackFinishGoods row below writes into.
        n = 0
        m = 0
        ' Both scratch tables are emptied completely, with no FormID filter, before anything is
        ' read, so any rows other open forms left there are also removed.
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchBinItem ")
        C_EQ.RunTmpSqlQueryExecute("Delete from  PendingConsolidateItem ")
        ' A new header record is built each call, so nothing from an earlier call carries over
        ' into the returned value.
        Dim UdtInfo As New InventryVoucherUDT.TranSaleVchHeaderDetails
        ' GridInfo and GridInfoConsumed each get 1000 slots (indices 0 to 999), and
        ' udtTranInvItemRef starts as Nothing so the ReDim Preserve in the loop creates it.
        UdtInfo.GridInfo = New InventryVoucherUDT.TranInvBodyDetails(999) {}
        UdtInfo.GridInfoConsumed = New InventryVoucherUDT.TranInvBodyDetails(999) {}
        UdtInfo.udtTranInvItemRef = Nothing

        rs = New ADODB.Recordset
        rs.CursorLocation = CursorLocationEnum.adUseClient

        rs1 = New ADODB.Recordset
        rs1.CursorLocation = CursorLocationEnum.adUseClient

        rsRefer2 = New ADODB.Recordset
        rsRefer2.CursorLocation = CursorLocationEnum.adUseClient

        rsBtAdj = New ADODB.Recordset
        rsBtAdj.CursorLocation = CursorLocationEnum.adUseClient

        rsRefer1 = New ADODB.Recordset
        rsRefer1.CursorLocation = CursorLocationEnum.adUseClient

        rsRoot = New ADODB.Recordset
        rsRoot.CursorLocation = CursorLocationEnum.adUseClient


        VchStr = " ( (vchcode = -11 and srno = -11) "



        Dim MQty As Double = 0
        Dim AQty As Double = 0
        Dim SQty As Double = 0

        ' The IN list is rebuilt by VchCodeList, so "12, ,34" becomes "12,34" and a non-numeric
        ' entry raises ArgumentException before any query runs.
        rstmp1 = C_EQ.RunSqlQueryReturn("select * from TrackFinishGoods where vchcode in ( " & VchCodeList(PencingVchCode) & ") ")
        ' Walks every TrackFinishGoods row of the listed vouchers; each pass runs a second query
        ' for that row's Srno.
        While rstmp1.EOF = False
            ' The totals cover every TrackFinishGoods row with this Srno, and that query has no
            ' voucher filter. For example, rows for Srno 3 with v1 values 2 and 5 give mqty 7, and
            ' v2 and v3 are summed the same way into aqty and sqty.
            rstmp = C_EQ.RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where Srno = " & rstmp1.Fields("Srno").Value & "")
            ReDim Preserve UdtInfo.udtTranInvItemRef(i)
            ' The three totals are read into Double locals and then copied into the grid line
            ' together with the item code and name.
            MQty = rstmp.Fields("mqty").Value
            AQty = rstmp.Fields("aqty").Value
            SQty = rstmp.Fields("sqty").Value

            UdtInfo.GridInfo(n).SrNo = rstmp1.Fields("SrNo").Value
            UdtInfo.GridInfo(n).ItemCode = rstmp1.Fields("ItemCode").Value
            ' The item name comes from C_MS.MasterCode2Name applied to the row's ItemCode.
            UdtInfo.GridInfo(n).ItemName = C_MS.MasterCode2Name(rstmp1.Fields("ItemCode").Value)
            UdtInfo.GridInfo(n).MainQty = MQty
            UdtInfo.GridInfo(n).AltQty = AQty
            UdtInfo.GridInfo(n).SubQty = SQty

            ' Advancing rstmp1 is the loop's only exit path, since the loop ends when EOF turns
            ' true.
            rstmp1.MoveNext()
        End While

        ' The caller receives the header record with its preallocated grids; slots the loop did
        ' not write keep default values.
        Return UdtInfo

    End Function

    ''' <summary>
    ''' FormID scopes every scratch-table row this method deletes or inserts, so two forms that use
    ''' different FormIDs do not clear each other's rows. Master_Code is the VchCode of the voucher
    ''' being read.
    ''' </summary>
    Public Function LoadPurItemDetail_forPurReturn_DLL(ByVal Master_Code As Long, Optional ByRef FormID As String = "") As GetPurItemDetails_DLL
        Dim n As Integer, m As Integer, k As Integer
        Dim rs, rs1, rsnew1, rs5 As Recordset
        Dim Query As String
        Dim tmpstr As String
        Dim udtGetPurItemDetail As GetPurItemDetails_DLL

        Dim rs2, rs3, rs6, rsItemParameter As Recordset

        ' Clears every VchBinItem row for this FormID up front. Each item line later also clears
        ' its own GridSrNo before copying its bins.
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchBinItem where  FormID = '" & SqlText(FormID) & "' ")

        rs = New ADODB.Recordset
        rsnew1 = New ADODB.Recordset
        rs1 = New ADODB.Recordset
        rs3 = New ADODB.Recordset
        'Load Items....
        rs = C_EQ.RunSqlQueryReturn("select v25,v2,v3,v23,(select Name from Master1 where code= tran1.v2) as MatCentName,(select Name from Master1 where code= tran1.v3) as SalePurTypeName,(select Name from Master1 where code= tran1.v23) as CurName from  Tran1 where VchCode = " & Master_Code & " ")
        ' With no Tran1 row the header fields keep their default values (0 or Nothing), and the
        ' item and sundry queries below still run.
        If rs.RecordCount > 0 Then
            udtGetPurItemDetail.ItemMultiPriceLst = rs.Fields("v25").Value
            udtGetPurItemDetail.SalePurType = rs.Fields("v3").Value
            udtGetPurItemDetail.SalePurTypeName = rs.Fields("SalePurTypeName").Value      ' ver 5.2.10
            udtGetPurItemDetail.MatCent = rs.Fields("v2").Value
            udtGetPurItemDetail.MatCentName = rs.Fields("MatCentName").Value      ' ver 5.2.10
            udtGetPurItemDetail.CurrencyCode = rs.Fields("v23").Value
            udtGetPurItemDetail.CurrencyName = rs.Fields("CurName").Value    ' ver 5.2.10
        End If
        ' Item lines are the Tran2 rows with TranType 1, in srno order. Each unit, account, tag
        ' and free-unit code is paired with its Master1 name through a subquery, so the name
        ' fields read below exist as columns of this result.
        rs = C_EQ.RunSqlQueryReturn("SELECT *,(select name from master1 where code = tran2.Mastercode1) as ItemName,(select name from master1 where code = tran2.Mastercode2) as MatCentName,(select name from master1 where code = tran2.v4) as MainUnitName,(select name from master1 where code = tran2.v7) as AltUnitName,(select name from master1 where code = tran2.v10) as SubUnitName,(select name from master1 where code = tran2.v20) as AccPostName_name,(select name from master1 where code = tran2.v148) as GrdTag_RefGrpName,(select name from master1 where code = tran2.v137) as FreeUnitName,(select name from master1 where code = tran2.v44) as   PerUnitSelectionName  ,(select name from master1 where code = tran2.v141)as GrdTag_UnitName FROM tran2 where vchcode = " & Master_Code & " and TranType = 1 order by srno")


        ' Plain ReDim discards any earlier content, so GridInfo always starts as 1000 empty slots
        ' (0 to 999).
        ReDim udtGetPurItemDetail.GridInfo(999)
        n = 0

        ' One pass per item line. n is the GridInfo slot; it is raised by one at the end of each
        ' pass and can also be reset inside the child-table loops below.
        While rs.EOF = False
            ' m and k are set to 0 at the start of each pass, so the next four statements always
            ' address entry 0 of the shared udtAddFieldMultiple_Details array.
            m = 0
            k = 0
            ' Resizes entry 0's Info to two slots (0 and 1) while keeping existing values, then
            ' blanks slot 0.
            ReDim Preserve udtAddFieldMultiple_Details(m).Info(1)
            udtAddFieldMultiple_Details(m).Info(k).AddfldNumber1 = ""
            udtAddFieldMultiple_Details(m).Info(k).AddfldNumber2 = ""
            udtAddFieldMultiple_Details(m).Info(k).AddfldNumber3 = ""
            udtAddFieldMultiple_Details(m).Info(k).CopyToResult = 0

            udtGetPurItemDetail.GridInfo(n).SeriesCode = rs.Fields("SeriesCode").Value
            udtGetPurItemDetail.GridInfo(n).SrNo = rs.Fields("SrNo").Value
            udtGetPurItemDetail.GridInfo(n).SeriesCode = rs.Fields("SeriesCode").Value
            udtGetPurItemDetail.GridInfo(n).VchType = rs.Fields("VchType").Value
            udtGetPurItemDetail.GridInfo(n).VchDate = rs.Fields("Dated").Value
            udtGetPurItemDetail.GridInfo(n).VchCode = rs.Fields("VchCode").Value
            udtGetPurItemDetail.GridInfo(n).Vchno = rs.Fields("Vchno").Value
            udtGetPurItemDetail.GridInfo(n).ItemCode = rs.Fields("Mastercode1").Value
            udtGetPurItemDetail.GridInfo(n).ItemName = rs.Fields("ItemName").Value    ' ver 5.2.10
            udtGetPurItemDetail.GridInfo(n).MatCentCode = rs.Fields("Mastercode2").Value
            udtGetPurItemDetail.GridInfo(n).MatCentName = rs.Fields("MatCentName").Value    ' ver 5.2.10
            udtGetPurItemDetail.GridInfo(n).MainQty = rs.Fields("V1").Value
            udtGetPurItemDetail.GridInfo(n).ListPriceMU = rs.Fields("V2").Value
            ' NetPriceAllUnit is assigned again from V43 further down, and that later value is the
            ' one left in the grid line.
            udtGetPurItemDetail.GridInfo(n).NetPriceAllUnit = rs.Fields("V3").Value
            udtGetPurItemDetail.GridInfo(n).MainUnit = rs.Fields("V4").Value
            udtGetPurItemDetail.GridInfo(n).MainUnitName = rs.Fields("MainUnitName").Value    ' ver 5.2.10
            udtGetPurItemDetail.GridInfo(n).AltQty = rs.Fields("V5").Value
            udtGetPurItemDetail.GridInfo(n).ListPriceAU = rs.Fields("V6").Value
            udtGetPurItemDetail.GridInfo(n).AltUnit = rs.Fields("V7").Value
            udtGetPurItemDetail.GridInfo(n).AltUnitName = rs.Fields("AltUnitName").Value    ' ver 5.2.10
            udtGetPurItemDetail.GridInfo(n).SubQty = rs.Fields("V8").Value
            udtGetPurItemDetail.GridInfo(n).ListPriceSU = rs.Fields("V9").Value
            udtGetPurItemDetail.GridInfo(n).SubUnit = rs.Fields("V10").Value
            udtGetPurItemDetail.GridInfo(n).SubUnitName = rs.Fields("SubUnitName").Value   ' ver 5.2.10
            udtGetPurItemDetail.GridInfo(n).NetAmt = rs.Fields("V11").Value
            udtGetPurItemDetail.GridInfo(n).IGSTPer = rs.Fields("V12").Value
            udtGetPurItemDetail.GridInfo(n).CGSTPer = rs.Fields("V13").Value
            udtGetPurItemDetail.GridInfo(n).SGSTPer = rs.Fields("V14").Value
            ' IGSTAmt, CGSTAmt and SGSTAmt are assigned again from v138 to v140 further down, so
            ' those later columns decide the final amounts.
            udtGetPurItemDetail.GridInfo(n).IGSTAmt = rs.Fields("V15").Value
            udtGetPurItemDetail.GridInfo(n).CGSTAmt = rs.Fields("V16").Value
            udtGetPurItemDetail.GridInfo(n).SGSTAmt = rs.Fields("V17").Value
            udtGetPurItemDetail.GridInfo(n).AccPostName = rs.Fields("v20").Value
            udtGetPurItemDetail.GridInfo(n).AccPostName_name = rs.Fields("AccPostName_name").Value ' ver 5.2.10
            udtGetPurItemDetail.GridInfo(n).ListPriceAllUnit = rs.Fields("V21").Value
            udtGetPurItemDetail.GridInfo(n).Discount1 = rs.Fields("V22").Value
            udtGetPurItemDetail.GridInfo(n).Discount2 = rs.Fields("V23").Value
            udtGetPurItemDetail.GridInfo(n).Discount3 = rs.Fields("V24").Value
            udtGetPurItemDetail.GridInfo(n).Discount4 = rs.Fields("V25").Value
            udtGetPurItemDetail.GridInfo(n).Discount5 = rs.Fields("V26").Value
            udtGetPurItemDetail.GridInfo(n).Markup1 = rs.Fields("V27").Value
            udtGetPurItemDetail.GridInfo(n).Markup2 = rs.Fields("V28").Value
            udtGetPurItemDetail.GridInfo(n).Markup3 = rs.Fields("V29").Value
            udtGetPurItemDetail.GridInfo(n).Markup4 = rs.Fields("V30").Value
            udtGetPurItemDetail.GridInfo(n).Markup5 = rs.Fields("V31").Value
            udtGetPurItemDetail.GridInfo(n).TotalMarkup = rs.Fields("V32").Value
            udtGetPurItemDetail.GridInfo(n).DisAmt1 = rs.Fields("V33").Value
            udtGetPurItemDetail.GridInfo(n).DisAmt2 = rs.Fields("V34").Value
            udtGetPurItemDetail.GridInfo(n).DisAmt3 = rs.Fields("V35").Value
            udtGetPurItemDetail.GridInfo(n).DisAmt4 = rs.Fields("V36").Value
            udtGetPurItemDetail.GridInfo(n).DisAmt5 = rs.Fields("V37").Value
            udtGetPurItemDetail.GridInfo(n).Markamt1 = rs.Fields("V38").Value
            udtGetPurItemDetail.GridInfo(n).Markamt2 = rs.Fields("V39").Value
            udtGetPurItemDetail.GridInfo(n).Markamt3 = rs.Fields("V40").Value
            udtGetPurItemDetail.GridInfo(n).Markamt4 = rs.Fields("V41").Value
            udtGetPurItemDetail.GridInfo(n).Markamt5 = rs.Fields("V42").Value
            udtGetPurItemDetail.GridInfo(n).NetPriceAllUnit = rs.Fields("V43").Value
            udtGetPurItemDetail.GridInfo(n).PerUnitSelection = rs.Fields("V44").Value
            udtGetPurItemDetail.GridInfo(n).PerUnitSelectionName = rs.Fields("PerUnitSelectionName").Value ' ver 5.2.10
            udtGetPurItemDetail.GridInfo(n).AmtBeforeTax = rs.Fields("V45").Value
            udtGetPurItemDetail.GridInfo(n).GSTIGST = rs.Fields("V46").Value
            udtGetPurItemDetail.GridInfo(n).GSTSGST = rs.Fields("V47").Value
            udtGetPurItemDetail.GridInfo(n).GSTCGST = rs.Fields("V48").Value
            udtGetPurItemDetail.GridInfo(n).GSTIGST_AMT = rs.Fields("V49").Value
            udtGetPurItemDetail.GridInfo(n).GSTSGST_AMT = rs.Fields("V50").Value
            udtGetPurItemDetail.GridInfo(n).GSTCGST_AMT = rs.Fields("V51").Value
            udtGetPurItemDetail.GridInfo(n).NetPriceMU = rs.Fields("V52").Value
            udtGetPurItemDetail.GridInfo(n).NetPriceAU = rs.Fields("V53").Value
            udtGetPurItemDetail.GridInfo(n).NetPriceSU = rs.Fields("V54").Value
            udtGetPurItemDetail.GridInfo(n).TaxType = rs.Fields("V55").Value
            udtGetPurItemDetail.GridInfo(n).ItemMRP = rs.Fields("V56").Value
            udtGetPurItemDetail.GridInfo(n).CessIGSTPer = rs.Fields("V57").Value
            udtGetPurItemDetail.GridInfo(n).CessIGSTAmt = rs.Fields("V58").Value
            udtGetPurItemDetail.GridInfo(n).ACessIGSTPer = rs.Fields("V59").Value
            udtGetPurItemDetail.GridInfo(n).ACessIGSTAmt = rs.Fields("V60").Value
            udtGetPurItemDetail.GridInfo(n).TaxAmt = rs.Fields("V61").Value
            udtGetPurItemDetail.GridInfo(n).TotalDiscount = rs.Fields("V62").Value
            udtGetPurItemDetail.GridInfo(n).AfterDiscount = rs.Fields("V63").Value

            udtGetPurItemDetail.GridInfo(n).FreeMU = rs.Fields("V66").Value
            udtGetPurItemDetail.GridInfo(n).ConFAU = rs.Fields("V67").Value
            udtGetPurItemDetail.GridInfo(n).ConFTypeAU = rs.Fields("V68").Value
            udtGetPurItemDetail.GridInfo(n).FreeAU = rs.Fields("V69").Value
            udtGetPurItemDetail.GridInfo(n).ConFSU = rs.Fields("V70").Value
            udtGetPurItemDetail.GridInfo(n).ConFTypeSU = rs.Fields("V71").Value
            udtGetPurItemDetail.GridInfo(n).FreeSU = rs.Fields("V72").Value
            udtGetPurItemDetail.GridInfo(n).RatePerUnit = rs.Fields("V73").Value
            udtGetPurItemDetail.GridInfo(n).ItemDisStrature = rs.Fields("v82").Value
            udtGetPurItemDetail.GridInfo(n).ItemMarkStrature = rs.Fields("v83").Value

            ' Only columns v84 to v108 are checked for DBNull; when one is null its field keeps
            ' its default value. The other columns are assigned directly and must hold values.
            If Not IsDBNull(rs.Fields("v84").Value) Then udtGetPurItemDetail.GridInfo(n).Saleman1 = rs.Fields("v84").Value
            If Not IsDBNull(rs.Fields("v85").Value) Then udtGetPurItemDetail.GridInfo(n).Saleman2 = rs.Fields("v85").Value
            If Not IsDBNull(rs.Fields("v86").Value) Then udtGetPurItemDetail.GridInfo(n).Saleman3 = rs.Fields("v86").Value
            If Not IsDBNull(rs.Fields("v87").Value) Then udtGetPurItemDetail.GridInfo(n).SalemanMode1 = rs.Fields("v87").Value
            If Not IsDBNull(rs.Fields("v88").Value) Then udtGetPurItemDetail.GridInfo(n).SalemanMode2 = rs.Fields("v88").Value
            If Not IsDBNull(rs.Fields("v89").Value) Then udtGetPurItemDetail.GridInfo(n).SalemanMode3 = rs.Fields("v89").Value
            If Not IsDBNull(rs.Fields("v90").Value) Then udtGetPurItemDetail.GridInfo(n).SalemanPer1 = rs.Fields("v90").Value
            If Not IsDBNull(rs.Fields("v91").Value) Then udtGetPurItemDetail.GridInfo(n).SalemanPer2 = rs.Fields("v91").Value
            If Not IsDBNull(rs.Fields("v92").Value) Then udtGetPurItemDetail.GridInfo(n).SalemanPer3 = rs.Fields("v92").Value
            If Not IsDBNull(rs.Fields("v93").Value) Then udtGetPurItemDetail.GridInfo(n).SalemanAmt1 = rs.Fields("v93").Value
            If Not IsDBNull(rs.Fields("v94").Value) Then udtGetPurItemDetail.GridInfo(n).SalemanAmt2 = rs.Fields("v94").Value
            If Not IsDBNull(rs.Fields("v95").Value) Then udtGetPurItemDetail.GridInfo(n).SalemanAmt3 = rs.Fields("v95").Value
            If Not IsDBNull(rs.Fields("v96").Value) Then udtGetPurItemDetail.GridInfo(n).SpcSalemanApplied1 = rs.Fields("v96").Value
            If Not IsDBNull(rs.Fields("v97").Value) Then udtGetPurItemDetail.GridInfo(n).SpcSalemanApplied2 = rs.Fields("v97").Value
            If Not IsDBNull(rs.Fields("v98").Value) Then udtGetPurItemDetail.GridInfo(n).SpcSalemanApplied3 = rs.Fields("v98").Value
            If Not IsDBNull(rs.Fields("v99").Value) Then udtGetPurItemDetail.GridInfo(n).AmtBeforTax_MultiCurr = rs.Fields("v99").Value
            If Not IsDBNull(rs.Fields("v100").Value) Then udtGetPurItemDetail.GridInfo(n).IGSTAmt_MultiCurr = rs.Fields("v100").Value
            If Not IsDBNull(rs.Fields("v101").Value) Then udtGetPurItemDetail.GridInfo(n).CessIGSTAmt_MultiCurr = rs.Fields("v101").Value
            If Not IsDBNull(rs.Fields("v102").Value) Then udtGetPurItemDetail.GridInfo(n).ACessIGSTAmt_MultiCurr = rs.Fields("v102").Value
            If Not IsDBNull(rs.Fields("v103").Value) Then udtGetPurItemDetail.GridInfo(n).CGSTAmt_MultiCurr = rs.Fields("v103").Value
            If Not IsDBNull(rs.Fields("v104").Value) Then udtGetPurItemDetail.GridInfo(n).SGSTAmt_MultiCurr = rs.Fields("v104").Value
            If Not IsDBNull(rs.Fields("v105").Value) Then udtGetPurItemDetail.GridInfo(n).TaxAmt_MultiCurr = rs.Fields("v105").Value
            If Not IsDBNull(rs.Fields("v106").Value) Then udtGetPurItemDetail.GridInfo(n).NetAmt_MultiCurr = rs.Fields("v106").Value
            If Not IsDBNull(rs.Fields("v107").Value) Then udtGetPurItemDetail.GridInfo(n).CurrencyCode = rs.Fields("v107").Value
            If Not IsDBNull(rs.Fields("v108").Value) Then udtGetPurItemDetail.GridInfo(n).CurrencyRate = rs.Fields("v108").Value

            ' Copies the multi-currency amounts, currency code and rate into the shared
            ' udtInventryGridDetails array at the same index n, so code that reads that array sees
            ' the values of the voucher loaded last.
            udtInventryGridDetails(n).AmtBeforTax_MultiCurr = udtGetPurItemDetail.GridInfo(n).AmtBeforTax_MultiCurr
            udtInventryGridDetails(n).IGSTAmt_MultiCurr = udtGetPurItemDetail.GridInfo(n).IGSTAmt_MultiCurr
            udtInventryGridDetails(n).CessIGSTAmt_MultiCurr = udtGetPurItemDetail.GridInfo(n).CessIGSTAmt_MultiCurr
            udtInventryGridDetails(n).ACessIGSTAmt_MultiCurr = udtGetPurItemDetail.GridInfo(n).ACessIGSTAmt_MultiCurr
            udtInventryGridDetails(n).CGSTAmt_MultiCurr = udtGetPurItemDetail.GridInfo(n).CGSTAmt_MultiCurr
            udtInventryGridDetails(n).SGSTAmt_MultiCurr = udtGetPurItemDetail.GridInfo(n).SGSTAmt_MultiCurr
            udtInventryGridDetails(n).TaxAmt_MultiCurr = udtGetPurItemDetail.GridInfo(n).TaxAmt_MultiCurr
            udtInventryGridDetails(n).NetAmt_MultiCurr = udtGetPurItemDetail.GridInfo(n).NetAmt_MultiCurr
            udtInventryGridDetails(n).CurrencyCode = udtGetPurItemDetail.GridInfo(n).CurrencyCode
            udtInventryGridDetails(n).CurrencyRate = udtGetPurItemDetail.GridInfo(n).CurrencyRate

            ' The five discount and five markup account codes come from v109 to v118, and their
            ' amounts come from v119 to v128.
            udtGetPurItemDetail.GridInfo(n).DiscountAccount1 = rs.Fields("v109").Value
            udtGetPurItemDetail.GridInfo(n).DiscountAccount2 = rs.Fields("v110").Value
            udtGetPurItemDetail.GridInfo(n).DiscountAccount3 = rs.Fields("v111").Value
            udtGetPurItemDetail.GridInfo(n).DiscountAccount4 = rs.Fields("v112").Value
            udtGetPurItemDetail.GridInfo(n).DiscountAccount5 = rs.Fields("v113").Value
            udtGetPurItemDetail.GridInfo(n).MarkupAccount1 = rs.Fields("v114").Value
            udtGetPurItemDetail.GridInfo(n).MarkupAccount2 = rs.Fields("v115").Value
            udtGetPurItemDetail.GridInfo(n).MarkupAccount3 = rs.Fields("v116").Value
            udtGetPurItemDetail.GridInfo(n).MarkupAccount4 = rs.Fields("v117").Value
            udtGetPurItemDetail.GridInfo(n).MarkupAccount5 = rs.Fields("v118").Value

            udtGetPurItemDetail.GridInfo(n).DiscountAmount1 = rs.Fields("v119").Value
            udtGetPurItemDetail.GridInfo(n).DiscountAmount2 = rs.Fields("v120").Value
            udtGetPurItemDetail.GridInfo(n).DiscountAmount3 = rs.Fields("v121").Value
            udtGetPurItemDetail.GridInfo(n).DiscountAmount4 = rs.Fields("v122").Value
            udtGetPurItemDetail.GridInfo(n).DiscountAmount5 = rs.Fields("v123").Value
            udtGetPurItemDetail.GridInfo(n).MarkupAmount1 = rs.Fields("v124").Value
            udtGetPurItemDetail.GridInfo(n).MarkupAmount2 = rs.Fields("v125").Value
            udtGetPurItemDetail.GridInfo(n).MarkupAmount3 = rs.Fields("v126").Value
            udtGetPurItemDetail.GridInfo(n).MarkupAmount4 = rs.Fields("v127").Value
            udtGetPurItemDetail.GridInfo(n).MarkupAmount5 = rs.Fields("v128").Value

            ' The text columns T1 to T32 map in order to Desc1 to Desc20, three AddFld fields,
            ' HSNCode, the price category, BCN, Para1 to Para5 and ItemAlias.
            udtGetPurItemDetail.GridInfo(n).Desc1 = rs.Fields("T1").Value
            udtGetPurItemDetail.GridInfo(n).Desc2 = rs.Fields("T2").Value
            udtGetPurItemDetail.GridInfo(n).Desc3 = rs.Fields("T3").Value
            udtGetPurItemDetail.GridInfo(n).Desc4 = rs.Fields("T4").Value
            udtGetPurItemDetail.GridInfo(n).Desc5 = rs.Fields("T5").Value
            udtGetPurItemDetail.GridInfo(n).Desc6 = rs.Fields("T6").Value
            udtGetPurItemDetail.GridInfo(n).Desc7 = rs.Fields("T7").Value
            udtGetPurItemDetail.GridInfo(n).Desc8 = rs.Fields("T8").Value
            udtGetPurItemDetail.GridInfo(n).Desc9 = rs.Fields("T9").Value
            udtGetPurItemDetail.GridInfo(n).Desc10 = rs.Fields("T10").Value
            udtGetPurItemDetail.GridInfo(n).Desc11 = rs.Fields("T11").Value
            udtGetPurItemDetail.GridInfo(n).Desc12 = rs.Fields("T12").Value
            udtGetPurItemDetail.GridInfo(n).Desc13 = rs.Fields("T13").Value
            udtGetPurItemDetail.GridInfo(n).Desc14 = rs.Fields("T14").Value
            udtGetPurItemDetail.GridInfo(n).Desc15 = rs.Fields("T15").Value
            udtGetPurItemDetail.GridInfo(n).Desc16 = rs.Fields("T16").Value
            udtGetPurItemDetail.GridInfo(n).Desc17 = rs.Fields("T17").Value
            udtGetPurItemDetail.GridInfo(n).Desc18 = rs.Fields("T18").Value
            udtGetPurItemDetail.GridInfo(n).Desc19 = rs.Fields("T19").Value
            udtGetPurItemDetail.GridInfo(n).Desc20 = rs.Fields("T20").Value
            udtGetPurItemDetail.GridInfo(n).AddFld1 = rs.Fields("T21").Value
            udtGetPurItemDetail.GridInfo(n).AddFld2 = rs.Fields("T22").Value
            udtGetPurItemDetail.GridInfo(n).AddFld3 = rs.Fields("T23").Value
            udtGetPurItemDetail.GridInfo(n).HSNCode = rs.Fields("T24").Value
            udtGetPurItemDetail.GridInfo(n).ItemPriceCategory = rs.Fields("T25").Value
            udtGetPurItemDetail.GridInfo(n).BCN = rs.Fields("T26").Value
            udtGetPurItemDetail.GridInfo(n).Para1 = rs.Fields("T27").Value
            udtGetPurItemDetail.GridInfo(n).Para2 = rs.Fields("T28").Value
            udtGetPurItemDetail.GridInfo(n).Para3 = rs.Fields("T29").Value
            udtGetPurItemDetail.GridInfo(n).Para4 = rs.Fields("T30").Value
            udtGetPurItemDetail.GridInfo(n).Para5 = rs.Fields("T31").Value
            udtGetPurItemDetail.GridInfo(n).ItemAlias = rs.Fields("T32").Value


            udtGetPurItemDetail.GridInfo(n).ItemOrginalTaxCategory_IGST = rs.Fields("v129").Value
            udtGetPurItemDetail.GridInfo(n).ItemOrginalTaxCategory_CGST = rs.Fields("v130").Value
            udtGetPurItemDetail.GridInfo(n).ItemOrginalTaxCategory_SGST = rs.Fields("v131").Value
            udtGetPurItemDetail.GridInfo(n).AccPostTax_IGST = rs.Fields("v132").Value
            udtGetPurItemDetail.GridInfo(n).AccPostTax_CGST = rs.Fields("v133").Value
            udtGetPurItemDetail.GridInfo(n).AccPostTax_SGST = rs.Fields("v134").Value
            udtGetPurItemDetail.GridInfo(n).ItemAfterBSundryAdjustment = rs.Fields("v135").Value

            udtGetPurItemDetail.GridInfo(n).FreeQty = rs.Fields("v136").Value
            udtGetPurItemDetail.GridInfo(n).FreeUnit = rs.Fields("v137").Value
            udtGetPurItemDetail.GridInfo(n).FreeUnitName = rs.Fields("FreeUnitName").Value ' ver 5.2.10
            udtGetPurItemDetail.GridInfo(n).IGSTAmt = rs.Fields("v138").Value
            udtGetPurItemDetail.GridInfo(n).CGSTAmt = rs.Fields("v139").Value
            udtGetPurItemDetail.GridInfo(n).SGSTAmt = rs.Fields("v140").Value

            udtGetPurItemDetail.GridInfo(n).GrdTag_Unit = rs.Fields("v141").Value
            udtGetPurItemDetail.GridInfo(n).GrdTag_UnitName = rs.Fields("GrdTag_UnitName").Value ' ver 5.2.10
            udtGetPurItemDetail.GridInfo(n).NotionalPer = rs.Fields("v142").Value
            udtGetPurItemDetail.GridInfo(n).NotionalCalculateOn = rs.Fields("v143").Value
            udtGetPurItemDetail.GridInfo(n).NotionalAmt = rs.Fields("v144").Value
            udtGetPurItemDetail.GridInfo(n).MainQtyPlusFreeQty = rs.Fields("v145").Value
            udtGetPurItemDetail.GridInfo(n).AltQtyPlusFreeQty = rs.Fields("v146").Value
            udtGetPurItemDetail.GridInfo(n).SubQtyPlusFreeQty = rs.Fields("v147").Value

            udtGetPurItemDetail.GridInfo(n).GrdTag_RefGrp = rs.Fields("v148").Value
            ' Val converts the stored value to a number, so "30" gives 30, "30 days" gives 30, and
            ' text with no leading digits gives 0.
            udtGetPurItemDetail.GridInfo(n).GrdTag_RefGrpCreditDays = Val(rs.Fields("v149").Value)      ' ver 5.2.5
            udtGetPurItemDetail.GridInfo(n).PartyCode = Val(rs.Fields("v150").Value)      ' ver 5.2.5
            udtGetPurItemDetail.GridInfo(n).ItemCostPriceBSundryAdjustment = Val(rs.Fields("v151").Value)   ' ver 5.3.0
            udtGetPurItemDetail.GridInfo(n).ItemMultiPriceLst = Val(rs.Fields("v152").Value)   ' ver 5.3.0


            ' Reads this line's extra-field rows from MultiVchOtherInfo, matched on ItemSrno equal
            ' to the line's SrNo, in Srno order.
            Query = "SELECT *  FROM MultiVchOtherInfo where ItemSrno = " & rs.Fields("SrNo").Value & " and  vchcode = " & Master_Code & "  order by Srno"

            rsnew1 = C_EQ.RunSqlQueryReturn(Query)

            If rsnew1.RecordCount = 0 Then
            End If
            While (rsnew1.EOF = False)

                ' n and m are taken from the row rather than from the loop counter. For example,
                ' ItemSrno 2 and Srno 3 give n = 1 and m = 2, and Info is grown to three slots.
                ' This keeps n equal to SrNo minus 1 for the rest of the pass, which matches the
                ' loop's own count only when SrNo runs 1, 2, 3 without gaps.
                n = rsnew1.Fields("ItemSrno").Value - 1
                m = rsnew1.Fields("Srno").Value - 1
                ' The shared udtAddFieldMultiple_Details array receives the same four values as
                ' the grid line's own udtAddFieldMultiple.
                ReDim Preserve udtAddFieldMultiple_Details(n).Info(m)
                udtAddFieldMultiple_Details(n).Info(m).AddfldNumber1 = rsnew1.Fields("T1").Value
                udtAddFieldMultiple_Details(n).Info(m).AddfldNumber2 = rsnew1.Fields("T2").Value
                udtAddFieldMultiple_Details(n).Info(m).AddfldNumber3 = rsnew1.Fields("T3").Value
                udtAddFieldMultiple_Details(n).Info(m).CopyToResult = rsnew1.Fields("T4").Value

                'UDT

                ReDim Preserve udtGetPurItemDetail.GridInfo(n).udtAddFieldMultiple.Info(m)
                ' The per-line copy travels with the returned structure, so a caller can read the
                ' extra fields without the shared array.
                udtGetPurItemDetail.GridInfo(n).udtAddFieldMultiple.Info(m).AddfldNumber1 = rsnew1.Fields("T1").Value
                udtGetPurItemDetail.GridInfo(n).udtAddFieldMultiple.Info(m).AddfldNumber2 = rsnew1.Fields("T2").Value
                udtGetPurItemDetail.GridInfo(n).udtAddFieldMultiple.Info(m).AddfldNumber3 = rsnew1.Fields("T3").Value
                udtGetPurItemDetail.GridInfo(n).udtAddFieldMultiple.Info(m).CopyToResult = rsnew1.Fields("T4").Value


                rsnew1.MoveNext()
            End While
            'While end
            'Load VchBinItem

            rs5 = New ADODB.Recordset
            ' Removes only the bin rows for this grid line (GridSrNo = SrNo) under this FormID, so
            ' the copy below does not leave duplicates.
            C_EQ.RunTmpSqlQueryExecute("Delete from  VchBinItem where  FormID = '" & SqlText(FormID) & "' and  GridSrNo  =   " & rs.Fields("SrNo").Value)
            ' Bin rows are matched on MCSrNo equal to the line's SrNo, in Srno order. n and m are
            ' again derived from MCSrNo and Srno, just as in the extra-field loop.
            rs1 = C_EQ.RunSqlQueryReturn("SELECT *  FROM MasterBinItem where MCSrNo = " & rs.Fields("SrNo").Value & " and  vchcode = " & Master_Code & "  order by Srno")
            While (rs1.EOF = False)

                n = rs1.Fields("MCSrNo").Value - 1
                m = rs1.Fields("Srno").Value - 1
                ' ReDim Preserve grows the line's bin array to index m while keeping entries
                ' already filled, so bin rows can arrive in any order and still land at Srno minus
                ' 1.
                ReDim Preserve udtGetPurItemDetail.GridInfo(n).udtVchItemMCBinRef(m)
                udtGetPurItemDetail.GridInfo(n).udtVchItemMCBinRef(m).ItemCode = rs1.Fields("MasterCode").Value
                udtGetPurItemDetail.GridInfo(n).udtVchItemMCBinRef(m).MCCode = rs1.Fields("MasterCode1").Value
                udtGetPurItemDetail.GridInfo(n).udtVchItemMCBinRef(m).MasterCode = rs1.Fields("MasterCode2").Value


                ' For VchType 9 the quantities and amounts are sign-flipped both in the grid and
                ' in the scratch row, so a stored v1 of 4 becomes -4. For VchType 2 they are
                ' copied unchanged, and only these two types build an insert here.
                If udtGetPurItemDetail.GridInfo(n).VchType = 9 Then
                    udtGetPurItemDetail.GridInfo(n).udtVchItemMCBinRef(m).MainQty = rs1.Fields("v1").Value * -1
                    udtGetPurItemDetail.GridInfo(n).udtVchItemMCBinRef(m).AltQty = rs1.Fields("v2").Value * -1
                    udtGetPurItemDetail.GridInfo(n).udtVchItemMCBinRef(m).SubQty = rs1.Fields("v3").Value * -1
                    udtGetPurItemDetail.GridInfo(n).udtVchItemMCBinRef(m).Amount = rs1.Fields("v4").Value * -1
                    udtGetPurItemDetail.GridInfo(n).udtVchItemMCBinRef(m).Discount = rs1.Fields("v5").Value * -1
                    udtGetPurItemDetail.GridInfo(n).udtVchItemMCBinRef(m).NetAmt = rs1.Fields("v6").Value * -1
                    tmpstr = " INSERT INTO VchBinItem (FormID ,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                    ' The six values are negated and then converted with CDbl, and BranchCode and
                    ' Rectype are always written as 0.
                    tmpstr = tmpstr & "'" & SqlText(FormID) & "' ," & rs1.Fields("MCSrNo").Value & ", " & rs1.Fields("SrNo").Value & " ," & rs1.Fields("MasterCode").Value & "," & rs1.Fields("MasterCode1").Value & "," & rs1.Fields("MasterCode2").Value & "," & CDbl(rs1.Fields("V1").Value * -1) & "," & CDbl(rs1.Fields("v2").Value * -1) & " ," & CDbl(rs1.Fields("V3").Value * -1) & " ," & CDbl(rs1.Fields("V4").Value * -1) & "," & CDbl(rs1.Fields("V5").Value * -1) & "," & CDbl(rs1.Fields("V6").Value * -1) & ",0,0  "
                    tmpstr = tmpstr & " )"
                ElseIf udtGetPurItemDetail.GridInfo(n).VchType = 2 Then
                    udtGetPurItemDetail.GridInfo(n).udtVchItemMCBinRef(m).MainQty = rs1.Fields("v1").Value * 1
                    udtGetPurItemDetail.GridInfo(n).udtVchItemMCBinRef(m).AltQty = rs1.Fields("v2").Value * 1
                    udtGetPurItemDetail.GridInfo(n).udtVchItemMCBinRef(m).SubQty = rs1.Fields("v3").Value * 1
                    udtGetPurItemDetail.GridInfo(n).udtVchItemMCBinRef(m).Amount = rs1.Fields("v4").Value * 1
                    udtGetPurItemDetail.GridInfo(n).udtVchItemMCBinRef(m).Discount = rs1.Fields("v5").Value * 1
                    udtGetPurItemDetail.GridInfo(n).udtVchItemMCBinRef(m).NetAmt = rs1.Fields("v6").Value * 1

                    tmpstr = " INSERT INTO VchBinItem (FormID ,[GridSrNo] ,[SrNo] ,[ItemCode] ,[MasterCode1] ,[MasterCode2] ,[V1] ,[V2] ,[V3] ,[V4],[V5],[V6] ,[BranchCode] ,[Rectype]) VALUES  ("
                    tmpstr = tmpstr & "'" & SqlText(FormID) & "' ," & rs1.Fields("MCSrNo").Value & ", " & rs1.Fields("SrNo").Value & " ," & rs1.Fields("MasterCode").Value & "," & rs1.Fields("MasterCode1").Value & "," & rs1.Fields("MasterCode2").Value & "," & CDbl(rs1.Fields("V1").Value * 1) & "," & CDbl(rs1.Fields("v2").Value * 1) & " ," & CDbl(rs1.Fields("V3").Value * 1) & " ," & CDbl(rs1.Fields("V4").Value * 1) & "," & CDbl(rs1.Fields("V5").Value * 1) & "," & CDbl(rs1.Fields("V6").Value * 1) & ",0,0  "
                    tmpstr = tmpstr & " )"
                End If
                C_EQ.RunTmpSqlQueryExecute(tmpstr)

                ' DoEvents lets the window process pending messages between inserts while many bin
                ' rows are copied.
                System.Windows.Forms.Application.DoEvents()
                rs1.MoveNext()

            End While
            'While end

            rs2 = New ADODB.Recordset
            ' Clears this grid line's serial-number scratch rows for the FormID before copying the
            ' voucher's serials for the same line.
            Query = "Delete from  VchItemSerialNumer where  FormID = '" & SqlText(FormID) & "' and  VchItemSN  =   " & rs.Fields("SrNo").Value
            rs2 = C_EQ.RunTmpSqlQueryExecute(Query)
            ' Serials for the line come in GridSN order, so GridSN 1, when present, is read first.
            rs3 = C_EQ.RunSqlQueryReturn("SELECT *  FROM ItemSerialNumer where VchItemSN = " & rs.Fields("SrNo").Value & " and  vchcode = " & Master_Code & "  order by GridSN")
            While (rs3.EOF = False)

                ' Only the serial with GridSN 1 is shown on the grid line as ItemSerialNo; the
                ' others go only to the scratch table.
                If rs3.Fields("GridSN").Value = 1 Then udtGetPurItemDetail.GridInfo(n).ItemSerialNo = rs3.Fields("SerialNo").Value

                ' Each column name is paired with its already formatted value (KP_StringValue,
                ' KP_DateQry or CStr). Because both lists below read the same pairs in the same
                ' order, every name stays aligned with its value.
                Dim ColVal As New List(Of Galaxy)

                ColVal.Add(New Galaxy("FormID ", KP_StringValue(FormID)))
                ColVal.Add(New Galaxy("VchCode", CStr(rs3.Fields("VchCode").Value)))
                ColVal.Add(New Galaxy("VchType", CStr(rs3.Fields("VchType").Value)))
                ColVal.Add(New Galaxy("VchNo", KP_StringValue(rs3.Fields("VchNo").Value)))
                ColVal.Add(New Galaxy("VchItemSN", CStr(rs3.Fields("VchItemSN").Value)))
                ColVal.Add(New Galaxy("Dated", KP_DateQry(rs3.Fields("Dated").Value)))
                ColVal.Add(New Galaxy("ItemCode", CStr(rs3.Fields("ItemCode").Value)))
                ColVal.Add(New Galaxy("MCCode", CStr(rs3.Fields("MCCode").Value)))
                ColVal.Add(New Galaxy("BinCode", CStr(rs3.Fields("BinCode").Value)))
                ColVal.Add(New Galaxy("GridSN", CStr(rs3.Fields("GridSN").Value)))
                ColVal.Add(New Galaxy("SerialNo", KP_StringValue(rs3.Fields("SerialNo").Value)))
                ColVal.Add(New Galaxy("AutoSrNo", CStr(rs3.Fields("AutoSrNo").Value)))
                ColVal.Add(New Galaxy("MonthVal", CStr(rs3.Fields("MonthVal").Value)))
                ColVal.Add(New Galaxy("WarrantyMonth", CStr(rs3.Fields("WarrantyMonth").Value)))
                ColVal.Add(New Galaxy("MainQty", CStr(CDbl(rs3.Fields("MainQty").Value))))
                ColVal.Add(New Galaxy("AltQty", CStr(CDbl(rs3.Fields("AltQty").Value))))
                ColVal.Add(New Galaxy("SubQty", CStr(CDbl(rs3.Fields("SubQty").Value))))
                ColVal.Add(New Galaxy("MRP", CStr(CDbl(rs3.Fields("MRP").Value))))
                ColVal.Add(New Galaxy("SalePrice1", CStr(CDbl(rs3.Fields("SalePrice1").Value))))
                ColVal.Add(New Galaxy("SalePrice2", CStr(CDbl(rs3.Fields("SalePrice2").Value))))
                ColVal.Add(New Galaxy("SalePrice3", CStr(CDbl(rs3.Fields("SalePrice3").Value))))
                ColVal.Add(New Galaxy("Des1", KP_StringValue(rs3.Fields("Des1").Value)))
                ColVal.Add(New Galaxy("Des2", KP_StringValue(rs3.Fields("Des2").Value)))
                ColVal.Add(New Galaxy("Des3", KP_StringValue(rs3.Fields("Des3").Value)))
                ColVal.Add(New Galaxy("Des4", KP_StringValue(rs3.Fields("Des4").Value)))
                ColVal.Add(New Galaxy("Des5", KP_StringValue(rs3.Fields("Des5").Value)))
                ColVal.Add(New Galaxy("Des6", KP_StringValue(rs3.Fields("Des6").Value)))
                ColVal.Add(New Galaxy("Des7", KP_StringValue(rs3.Fields("Des7").Value)))
                ColVal.Add(New Galaxy("Des8", KP_StringValue(rs3.Fields("Des8").Value)))
                ColVal.Add(New Galaxy("Des9", KP_StringValue(rs3.Fields("Des9").Value)))
                ColVal.Add(New Galaxy("Des10", KP_StringValue(rs3.Fields("Des10").Value)))
                ColVal.Add(New Galaxy("Des11", KP_StringValue(rs3.Fields("Des11").Value)))
                ColVal.Add(New Galaxy("Des12", KP_StringValue(rs3.Fields("Des12").Value)))
                ColVal.Add(New Galaxy("Des13", KP_StringValue(rs3.Fields("Des13").Value)))
                ColVal.Add(New Galaxy("Des14", KP_StringValue(rs3.Fields("Des14").Value)))
                ColVal.Add(New Galaxy("Des15", KP_StringValue(rs3.Fields("Des15").Value)))
                ColVal.Add(New Galaxy("Des16", KP_StringValue(rs3.Fields("Des16").Value)))
                ColVal.Add(New Galaxy("Des17", KP_StringValue(rs3.Fields("Des17").Value)))
                ColVal.Add(New Galaxy("Des18", KP_StringValue(rs3.Fields("Des18").Value)))
                ColVal.Add(New Galaxy("Des19", KP_StringValue(rs3.Fields("Des19").Value)))
                ColVal.Add(New Galaxy("Des20", KP_StringValue(rs3.Fields("Des20").Value)))
                ColVal.Add(New Galaxy("V1", CStr(KP_DoubleValue(rs3.Fields("v1").Value))))
                ColVal.Add(New Galaxy("V2", CStr(KP_DoubleValue(rs3.Fields("v2").Value))))
                ColVal.Add(New Galaxy("V3", CStr(KP_DoubleValue(rs3.Fields("v3").Value))))
                ColVal.Add(New Galaxy("V4", CStr(KP_DoubleValue(rs3.Fields("v4").Value))))
                ColVal.Add(New Galaxy("V5", CStr(KP_DoubleValue(rs3.Fields("v5").Value))))
                ColVal.Add(New Galaxy("Supplier", CStr(rs3.Fields("Supplier").Value)))

                tmpstr = ""
                tmpstr = " INSERT INTO VchItemSerialNumer ("
                ' Writes the column names separated by commas; the second loop writes the values
                ' in the same order, for example "(FormID ,VchCode, …) values ( …, … )".
                For no As Integer = 0 To ColVal.Count - 1
                    If no > 0 Then tmpstr += ","
                    tmpstr += ColVal.Item(no).ColumnName
                Next
                tmpstr += ") values ( "
                For no As Integer = 0 To ColVal.Count - 1
                    If no > 0 Then tmpstr += ","
                    tmpstr += ColVal.Item(no).ColumnValue
                Next
                tmpstr += " )"


                ' Each serial row is inserted on its own, one statement per row of rs3.
                C_EQ.RunTmpSqlQueryExecute(tmpstr)
                rs3.MoveNext()

            End While
            'While end

            'Item Parameter Details

            rsItemParameter = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & SqlText(FormID) & "' and  ItemSrno  =   " & rs.Fields("SrNo").Value)
            ' Parameter rows for the line are read in Srno order after this FormID's rows for the
            ' same ItemSrno have been cleared.
            rs6 = C_EQ.RunSqlQueryReturn("SELECT *  FROM ItemParameterDetails where ItemSrno = " & rs.Fields("SrNo").Value & " and  vchcode = " & Master_Code & "  order by Srno")
            While (rs6.EOF = False)

                ' For VchType 9, MainQty, AltQty, SubQty, v1, v3 and v5 are negated, while prices,
                ' v2 and v4 keep their sign. For VchType 2 everything is copied as stored.
                If udtGetPurItemDetail.GridInfo(n).VchType = 9 Then
                    tmpstr = " INSERT INTO VchItemParameterDetails (FormID ,[VchCode] ,[VchType] ,[Rectype] ,[VchNo] ,[VchDate] ,[Dated] ,[ItemCode],MasterCode1 ,[MasterCode2] ,[BinCode],[ItemSrno],[Srno] ,[MainQty] ,MainPrice ,AltQty ,AltPrice ,SubQty ,SubPrice ,MRP , SalePrice1 , SalePrice2 , SalePrice3 , Narration , Para1 ,  Para2, Para3, Para4    , Para5  , ListPrice  , Discount  , Markup  , Amount , BCN  , AutoBCN  , LotNo  , Supplier,v1,v2,v3,v4,v5,ExpDated,MfgDated,BatchNo ) VALUES  ("
                    ' Dates are embedded between # delimiters using the value's default string
                    ' conversion, and text goes through SqlText inside single quotes.
                    tmpstr = tmpstr & "'" & SqlText(FormID) & "' ," & rs6.Fields("VchCode").Value & ", " & rs6.Fields("VchType").Value & ", " & rs6.Fields("Rectype").Value & ",'" & SqlText(rs6.Fields("VchNo").Value) & "',#" & rs6.Fields("VchDate").Value & "#,#" & rs6.Fields("Dated").Value & "#," & rs6.Fields("ItemCode").Value & " ," & rs6.Fields("MasterCode1").Value & "," & rs6.Fields("MasterCode2").Value & " ," & rs6.Fields("BinCode").Value & "," & rs6.Fields("ItemSrno").Value & "," & rs6.Fields("SrNo").Value & "," & rs6.Fields("MainQty").Value * -1 & "," & rs6.Fields("MainPrice").Value & "," & CDbl(rs6.Fields("AltQty").Value * -1) & "," & CDbl(rs6.Fields("AltPrice").Value) & "," & CDbl(rs6.Fields("SubQty").Value * -1) & "," & CDbl(rs6.Fields("SubPrice").Value) & "," & CDbl(rs6.Fields("MRP").Value) & "," & CDbl(rs6.Fields("SalePrice1").Value) & "," & CDbl(rs6.Fields("SalePrice2").Value) & "," & CDbl(rs6.Fields("SalePrice3").Value) & " ,'" & SqlText(rs6.Fields("Narration").Value) & "','" & SqlText(rs6.Fields("Para1").Value) & "','" & SqlText(rs6.Fields("Para2").Value) & "','" & SqlText(rs6.Fields("Para3").Value) & "','" & SqlText(rs6.Fields("Para4").Value) & "','" & SqlText(rs6.Fields("Para5").Value) & "'," & CDbl(rs6.Fields("ListPrice").Value) & "," & CDbl(rs6.Fields("Discount").Value) & "," & CDbl(rs6.Fields("Markup").Value) & "," & CDbl(rs6.Fields("Amount").Value) & " ,'" & SqlText(rs6.Fields("BCN").Value) & "' ," & CDbl(rs6.Fields("AutoBCN").Value) & " ,'" & SqlText(rs6.Fields("LotNo").Value) & "' ," & CDbl(rs6.Fields("Supplier").Value) & " ," & CDbl(rs6.Fields("v1").Value * -1) & "," & CDbl(rs6.Fields("v2").Value) & "," & CDbl(rs6.Fields("v3").Value * -1) & "," & CDbl(rs6.Fields("v4").Value) & "," & CDbl(rs6.Fields("v5").Value * -1) & " ,#" & rs6.Fields("ExpDated").Value & "#,#" & rs6.Fields("MfgDated").Value & "#,'" & SqlText(rs6.Fields("BatchNo").Value) & "' "
                    tmpstr = tmpstr & " )"
                ElseIf udtGetPurItemDetail.GridInfo(n).VchType = 2 Then
                    tmpstr = " INSERT INTO VchItemParameterDetails (FormID ,[VchCode] ,[VchType] ,[Rectype] ,[VchNo] ,[VchDate] ,[Dated] ,[ItemCode],MasterCode1 ,[MasterCode2] ,[BinCode],[ItemSrno],[Srno] ,[MainQty] ,MainPrice ,AltQty ,AltPrice ,SubQty ,SubPrice ,MRP , SalePrice1 , SalePrice2 , SalePrice3 , Narration , Para1 ,  Para2, Para3, Para4    , Para5  , ListPrice  , Discount  , Markup  , Amount , BCN  , AutoBCN  , LotNo  , Supplier,v1,v2,v3,v4,v5,ExpDated,MfgDated,BatchNo ) VALUES  ("
                    tmpstr = tmpstr & "'" & SqlText(FormID) & "' ," & rs6.Fields("VchCode").Value & ", " & rs6.Fields("VchType").Value & ", " & rs6.Fields("Rectype").Value & ",'" & SqlText(rs6.Fields("VchNo").Value) & "',#" & rs6.Fields("VchDate").Value & "#,#" & rs6.Fields("Dated").Value & "#," & rs6.Fields("ItemCode").Value & " ," & rs6.Fields("MasterCode1").Value & "," & rs6.Fields("MasterCode2").Value & " ," & rs6.Fields("BinCode").Value & "," & rs6.Fields("ItemSrno").Value & "," & rs6.Fields("SrNo").Value & "," & rs6.Fields("MainQty").Value & "," & rs6.Fields("MainPrice").Value & "," & CDbl(rs6.Fields("AltQty").Value) & "," & CDbl(rs6.Fields("AltPrice").Value) & "," & CDbl(rs6.Fields("SubQty").Value) & "," & CDbl(rs6.Fields("SubPrice").Value) & "," & CDbl(rs6.Fields("MRP").Value) & "," & CDbl(rs6.Fields("SalePrice1").Value) & "," & CDbl(rs6.Fields("SalePrice2").Value) & "," & CDbl(rs6.Fields("SalePrice3").Value) & " ,'" & SqlText(rs6.Fields("Narration").Value) & "','" & SqlText(rs6.Fields("Para1").Value) & "','" & SqlText(rs6.Fields("Para2").Value) & "','" & SqlText(rs6.Fields("Para3").Value) & "','" & SqlText(rs6.Fields("Para4").Value) & "','" & SqlText(rs6.Fields("Para5").Value) & "'," & CDbl(rs6.Fields("ListPrice").Value) & "," & CDbl(rs6.Fields("Discount").Value) & "," & CDbl(rs6.Fields("Markup").Value) & "," & CDbl(rs6.Fields("Amount").Value) & " ,'" & SqlText(rs6.Fields("BCN").Value) & "' ," & CDbl(rs6.Fields("AutoBCN").Value) & " ,'" & SqlText(rs6.Fields("LotNo").Value) & "' ," & CDbl(rs6.Fields("Supplier").Value) & " ," & CDbl(rs6.Fields("v1").Value) & "," & CDbl(rs6.Fields("v2").Value) & "," & CDbl(rs6.Fields("v3").Value) & "," & CDbl(rs6.Fields("v4").Value) & "," & CDbl(rs6.Fields("v5").Value) & " ,#" & rs6.Fields("ExpDated").Value & "#,#" & rs6.Fields("MfgDated").Value & "#,'" & SqlText(rs6.Fields("BatchNo").Value) & "' "
                    tmpstr = tmpstr & " )"
                End If

                C_EQ.RunTmpSqlQueryExecute(tmpstr)
                rs6.MoveNext()

            End While
            'While end

            'Item MRP Wise Details

            rsItemParameter = New ADODB.Recordset
            ' Clears and refills the MRP-wise scratch rows for this FormID and line; the
            ' quantities keep their stored sign for every voucher type.
            rsItemParameter = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemMRPWiseDetails where  FormID = '" & SqlText(FormID) & "' and  ItemSrno  =   " & rs.Fields("SrNo").Value)
            rs6 = C_EQ.RunSqlQueryReturn("SELECT *  FROM ItemMRPWiseDetails where ItemSrno = " & rs.Fields("SrNo").Value & " and  vchcode = " & Master_Code & "  order by Srno")
            While (rs6.EOF = False)


                tmpstr = "INSERT INTO VchItemMRPWiseDetails (FormID ,Vchcode , Vchtype ,Rectype ,VchNo ,VchDate  , Dated   , ItemCode  , MasterCode1 ,BinCode ,ItemSrno ,Srno , MainQty ,AltQty ,SubQty ,MRP , SalePrice1 , SalePrice2 , SalePrice3  , V1  ,V2  , V3   ) VALUES  ("
                ' The Dated value is written into both the VchDate and Dated columns.
                tmpstr = tmpstr & "'" & SqlText(FormID) & "' ," & rs6.Fields("VchCode").Value & "," & rs6.Fields("VchType").Value & " ," & rs6.Fields("Rectype").Value & ",'" & SqlText(rs6.Fields("VchNo").Value) & "',#" & rs6.Fields("Dated").Value & "#, #" & rs6.Fields("Dated").Value & "# ," & rs6.Fields("ItemCode").Value & ", " & rs6.Fields("MasterCode1").Value & ",  " & rs6.Fields("BinCode").Value & ", " & rs6.Fields("ItemSrno").Value & ", " & rs6.Fields("Srno").Value & ", " & rs6.Fields("MainQty").Value & ", " & rs6.Fields("AltQty").Value & ", " & rs6.Fields("SubQty").Value & ", " & rs6.Fields("MRP").Value & ", " & rs6.Fields("SalePrice1").Value & ", " & rs6.Fields("SalePrice2").Value & " , " & rs6.Fields("SalePrice3").Value & ", " & rs6.Fields("v1").Value & " , " & rs6.Fields("v2").Value & " , " & rs6.Fields("v3").Value & " "

                tmpstr = tmpstr & " )"

                C_EQ.RunTmpSqlQueryExecute(tmpstr)
                rs6.MoveNext()

            End While
            'While end

            'Batch Details

            rsItemParameter = New ADODB.Recordset
            ' Clears and refills the batch scratch rows for this FormID and line. Only VchType 2
            ' and 9 produce an insert, and every branch advances rs6 so the loop ends.
            rsItemParameter = C_EQ.RunTmpSqlQueryExecute("Delete from  VchBatchDetails where  FormID = '" & SqlText(FormID) & "' and  ItemSrno  =   " & rs.Fields("SrNo").Value)
            rs6 = C_EQ.RunSqlQueryReturn("SELECT *  FROM BatchDetails where ItemSrno = " & rs.Fields("SrNo").Value & " and  vchcode = " & Master_Code & "  order by Srno")
            While (rs6.EOF = False)

                If udtGetPurItemDetail.GridInfo(n).VchType = 2 Then
                    tmpstr = "INSERT INTO VchBatchDetails (FormID ,Vchcode , Vchtype ,Method ,VchNo ,Dated  , ExpDated ,MfgDated ,BatchNo  , MasterCode1  , MasterCode2 ,BinCode ,ItemSrno ,Srno , MainQty ,MainPrice,AltQty,AltPrice ,SubQty , SubPrice ,MRP , SalePrice1 , SalePrice2 , SalePrice3 ,Narration ,DrugLic1,DrugLic2 ,ManufactureName , SupplierName , Desc1 ,Desc2 , Desc3 , Desc4 , Desc5 , Desc6 , Desc7  , Desc8 , Desc9 , Desc10 , Desc11  , Desc12 , Desc13 , Desc14  , Desc15, Desc16, Desc17 , Desc18, Desc19, Desc20  , V1  ,V2  , V3 ,ListPrice,Discount,Markup,GrdPrice,GrdAmount ,v4,v5,autono ) VALUES  ("
                    ' For VchType 2 the batch row is written with Vchcode 0, the literal type 10,
                    ' Method 'Adj. Batch' and quantities as stored.
                    tmpstr = tmpstr & "'" & SqlText(FormID) & "' ,  0 ," & 10 & " ,'Adj. Batch','" & SqlText(rs6.Fields("VchNo").Value) & "',#" & rs6.Fields("Dated").Value & "#, #" & rs6.Fields("ExpDated").Value & "# , #" & rs6.Fields("MfgDated").Value & "# ,'" & SqlText(rs6.Fields("BatchNo").Value) & "', " & rs6.Fields("MasterCode1").Value & ",  " & rs6.Fields("MasterCode2").Value & " ,  " & rs6.Fields("BinCode").Value & ", " & rs6.Fields("ItemSrno").Value & ", " & rs6.Fields("Srno").Value & ", " & rs6.Fields("MainQty").Value & " , " & rs6.Fields("MainPrice").Value & ", " & rs6.Fields("AltQty").Value & " , " & rs6.Fields("AltPrice").Value & ", " & rs6.Fields("SubQty").Value & " , " & rs6.Fields("SubPrice").Value & ", " & rs6.Fields("MRP").Value & ", " & rs6.Fields("SalePrice1").Value & ", " & rs6.Fields("SalePrice2").Value & " , " & rs6.Fields("SalePrice3").Value & " , '" & SqlText(rs6.Fields("Narration").Value) & "', '" & SqlText(rs6.Fields("DrugLic1").Value) & "' , '" & SqlText(rs6.Fields("DrugLic2").Value) & "' , " & rs6.Fields("ManufactureName").Value & " , " & rs6.Fields("SupplierName").Value & " , '" & SqlText(rs6.Fields("Desc1").Value) & "', '" & SqlText(rs6.Fields("Desc2").Value) & "', '" & SqlText(rs6.Fields("Desc3").Value) & "', '" & SqlText(rs6.Fields("Desc4").Value) & "', '" & SqlText(rs6.Fields("Desc5").Value) & "', '" & SqlText(rs6.Fields("Desc6").Value) & "', '" & SqlText(rs6.Fields("Desc7").Value) & "', '" & SqlText(rs6.Fields("Desc8").Value) & "', '" & SqlText(rs6.Fields("Desc9").Value) & "', '" & SqlText(rs6.Fields("Desc10").Value) & "', '" & SqlText(rs6.Fields("Desc11").Value) & "', '" & SqlText(rs6.Fields("Desc12").Value) & "', '" & SqlText(rs6.Fields("Desc13").Value) & "', '" & SqlText(rs6.Fields("Desc14").Value) & "', '" & SqlText(rs6.Fields("Desc15").Value) & "', '" & SqlText(rs6.Fields("Desc16").Value) & "', '" & SqlText(rs6.Fields("Desc17").Value) & "', '" & SqlText(rs6.Fields("Desc18").Value) & "', '" & SqlText(rs6.Fields("Desc19").Value) & "', '" & SqlText(rs6.Fields("Desc20").Value) & "' , " & rs6.Fields("v1").Value & " , " & rs6.Fields("v2").Value & " , " & rs6.Fields("v3").Value & " , " & rs6.Fields("ListPrice").Value & " , " & rs6.Fields("Discount").Value & " , " & rs6.Fields("Markup").Value & " , " & rs6.Fields("GrdPrice").Value & " , " & rs6.Fields("GrdAmount").Value & ", " & rs6.Fields("v4").Value & ", " & rs6.Fields("v5").Value & ", " & rs6.Fields("autono").Value & " "
                    tmpstr = tmpstr & " )"

                    C_EQ.RunTmpSqlQueryExecute(tmpstr)
                    rs6.MoveNext()
                ElseIf udtGetPurItemDetail.GridInfo(n).VchType = 9 Then
                    tmpstr = "INSERT INTO VchBatchDetails (FormID ,Vchcode , Vchtype ,Method ,VchNo ,Dated  , ExpDated ,MfgDated ,BatchNo  , MasterCode1  , MasterCode2 ,BinCode ,ItemSrno ,Srno , MainQty ,MainPrice,AltQty,AltPrice ,SubQty , SubPrice ,MRP , SalePrice1 , SalePrice2 , SalePrice3 ,Narration ,DrugLic1,DrugLic2 ,ManufactureName , SupplierName , Desc1 ,Desc2 , Desc3 , Desc4 , Desc5 , Desc6 , Desc7  , Desc8 , Desc9 , Desc10 , Desc11  , Desc12 , Desc13 , Desc14  , Desc15, Desc16, Desc17 , Desc18, Desc19, Desc20  , V1  ,V2  , V3 ,ListPrice,Discount,Markup,GrdPrice,GrdAmount,v4,v5,autono  ) VALUES  ("
                    ' For VchType 9 the batch row is written with Vchcode 0, the literal type 3
                    ' and MainQty, AltQty and SubQty negated; v1 to v5 and the prices keep their
                    ' sign.
                    tmpstr = tmpstr & "'" & SqlText(FormID) & "' , 0," & 3 & " ,'Adj. Batch','" & SqlText(rs6.Fields("VchNo").Value) & "',#" & rs6.Fields("Dated").Value & "#, #" & rs6.Fields("ExpDated").Value & "# , #" & rs6.Fields("MfgDated").Value & "# ,'" & SqlText(rs6.Fields("BatchNo").Value) & "', " & rs6.Fields("MasterCode1").Value & ",  " & rs6.Fields("MasterCode2").Value & " ,  " & rs6.Fields("BinCode").Value & ", " & rs6.Fields("ItemSrno").Value & ", " & rs6.Fields("Srno").Value & ", " & rs6.Fields("MainQty").Value * -1 & " , " & rs6.Fields("MainPrice").Value & ", " & rs6.Fields("AltQty").Value * -1 & " , " & rs6.Fields("AltPrice").Value & ", " & rs6.Fields("SubQty").Value * -1 & " , " & rs6.Fields("SubPrice").Value & ", " & rs6.Fields("MRP").Value & ", " & rs6.Fields("SalePrice1").Value & ", " & rs6.Fields("SalePrice2").Value & " , " & rs6.Fields("SalePrice3").Value & " , '" & SqlText(rs6.Fields("Narration").Value) & "', '" & SqlText(rs6.Fields("DrugLic1").Value) & "' , '" & SqlText(rs6.Fields("DrugLic2").Value) & "' , " & rs6.Fields("ManufactureName").Value & " , " & rs6.Fields("SupplierName").Value & " , '" & SqlText(rs6.Fields("Desc1").Value) & "', '" & SqlText(rs6.Fields("Desc2").Value) & "', '" & SqlText(rs6.Fields("Desc3").Value) & "', '" & SqlText(rs6.Fields("Desc4").Value) & "', '" & SqlText(rs6.Fields("Desc5").Value) & "', '" & SqlText(rs6.Fields("Desc6").Value) & "', '" & SqlText(rs6.Fields("Desc7").Value) & "', '" & SqlText(rs6.Fields("Desc8").Value) & "', '" & SqlText(rs6.Fields("Desc9").Value) & "', '" & SqlText(rs6.Fields("Desc10").Value) & "', '" & SqlText(rs6.Fields("Desc11").Value) & "', '" & SqlText(rs6.Fields("Desc12").Value) & "', '" & SqlText(rs6.Fields("Desc13").Value) & "', '" & SqlText(rs6.Fields("Desc14").Value) & "', '" & SqlText(rs6.Fields("Desc15").Value) & "', '" & SqlText(rs6.Fields("Desc16").Value) & "', '" & SqlText(rs6.Fields("Desc17").Value) & "', '" & SqlText(rs6.Fields("Desc18").Value) & "', '" & SqlText(rs6.Fields("Desc19").Value) & "', '" & SqlText(rs6.Fields("Desc20").Value) & "' , " & rs6.Fields("v1").Value & " , " & rs6.Fields("v2").Value & " , " & rs6.Fields("v3").Value & " , " & rs6.Fields("ListPrice").Value & " , " & rs6.Fields("Discount").Value & " , " & rs6.Fields("Markup").Value & " , " & rs6.Fields("GrdPrice").Value & " , " & rs6.Fields("GrdAmount").Value & ", " & rs6.Fields("v4").Value & ", " & rs6.Fields("v5").Value & ", " & rs6.Fields("autono").Value & " "
                    tmpstr = tmpstr & " )"

                    C_EQ.RunTmpSqlQueryExecute(tmpstr)
                    rs6.MoveNext()
                Else
                    ' Other voucher types copy no batch row; the row is passed over.
                    rs6.MoveNext()
                End If

            End While
            'While end

            'Bundle UID Details

            rsItemParameter = New ADODB.Recordset
            ' Bundle rows for the line are copied as stored, whatever the voucher type, after this
            ' FormID's rows for the same ItemSrno have been cleared.
            rsItemParameter = C_EQ.RunTmpSqlQueryExecute("Delete from  BundleUID where  FormID = '" & SqlText(FormID) & "' and  ItemSrno  =   " & rs.Fields("SrNo").Value)
            rs6 = C_EQ.RunSqlQueryReturn("SELECT *  FROM BundleUID where ItemSrno = " & rs.Fields("SrNo").Value & " and  vchcode = " & Master_Code & "  order by Srno")
            While (rs6.EOF = False)


                tmpstr = "INSERT INTO BundleUID (FormID ,Vchcode , Vchtype ,Method ,VchNo ,Dated  , MasterCode1 ,MasterCode2 ,BinCode  , ItemSrno ,Srno , MainQty ,AltQty,SubQty , MRP , SalePrice1 , SalePrice2 , SalePrice3 ,Narration ,LotUID,LotAutoNo  ) VALUES  ("
                tmpstr = tmpstr & "'" & SqlText(FormID) & "' ," & rs6.Fields("VchCode").Value & "," & rs6.Fields("VchType").Value & " ,'" & SqlText(rs6.Fields("Method").Value) & "','" & SqlText(rs6.Fields("VchNo").Value) & "',#" & rs6.Fields("Dated").Value & "#, " & rs6.Fields("MasterCode1").Value & ", " & rs6.Fields("MasterCode2").Value & " ,  " & rs6.Fields("BinCode").Value & ", " & rs6.Fields("ItemSrno").Value & ", " & rs6.Fields("Srno").Value & ", " & rs6.Fields("MainQty").Value & " , " & rs6.Fields("AltQty").Value & " , " & rs6.Fields("SubQty").Value & " , " & rs6.Fields("MRP").Value & ", " & rs6.Fields("SalePrice1").Value & ", " & rs6.Fields("SalePrice2").Value & " , " & rs6.Fields("SalePrice3").Value & " , '" & SqlText(rs6.Fields("Narration").Value) & "', '" & SqlText(rs6.Fields("LotUID").Value) & "' , " & rs6.Fields("LotAutoNo").Value & " "

                tmpstr = tmpstr & " )"

                C_EQ.RunTmpSqlQueryExecute(tmpstr)
                rs6.MoveNext()

            End While
            'While end

            'Master Bundle Details

            rsItemParameter = New ADODB.Recordset
            ' This delete and copy cover the whole voucher, not just the current line, and they
            ' run once for every item line. The scratch table therefore ends with a single copy of
            ' the voucher's bundles, made during the last pass.
            rsItemParameter = C_EQ.RunTmpSqlQueryExecute("Delete from  MasterBundle where  FormID = '" & SqlText(FormID) & "' ")
            rs6 = C_EQ.RunSqlQueryReturn("SELECT *  FROM MasterBundle where  vchcode = " & Master_Code & "  order by GridSN")
            While (rs6.EOF = False)

                tmpstr = "INSERT INTO MasterBundle (FormID ,Vchcode , Vchtype  ,VchNo, VchItemSrno ,GridSN,Dated ,ItemCode , MCCode  ,BinCode ,SrNo,GridItemCode,GrdTag_MRP , MainQty ,AltQty,SubQty ,MainUnit,AltUnit,SubUnit , MainPrice ,AltPrice ,SubPrice ,ConFAU,ConFSU,ConFTypeAU,ConFTypeSU ,ListPriceMU ,ListPriceAU , ListPriceSU , Discount , Markup ,LotUID, NotionalPer,NotionalAmt,GrdTag_GrdPrice,GrdTag_GrdAmount , V1  ,V2  , V3, GrdTag_Narration   ) VALUES  ("
                tmpstr = tmpstr & "'" & SqlText(FormID) & "' ," & rs6.Fields("VchCode").Value & "," & rs6.Fields("VchType").Value & " ,'" & SqlText(rs6.Fields("VchNo").Value) & "'," & rs6.Fields("VchItemSrno").Value & "," & rs6.Fields("GridSN").Value & ",#" & rs6.Fields("Dated").Value & "# , " & rs6.Fields("ItemCode").Value & ",  " & rs6.Fields("MCCode").Value & " ,  " & rs6.Fields("BinCode").Value & ", " & rs6.Fields("SrNo").Value & ", " & rs6.Fields("GridItemCode").Value & " , " & rs6.Fields("GrdTag_MRP").Value & ", " & rs6.Fields("MainQty").Value & " , " & rs6.Fields("AltQty").Value & " , " & rs6.Fields("SubQty").Value & " , " & rs6.Fields("MainUnit").Value & ", " & rs6.Fields("AltUnit").Value & ", " & rs6.Fields("SubUnit").Value & ", " & rs6.Fields("MainPrice").Value & ", " & rs6.Fields("AltPrice").Value & ", " & rs6.Fields("SubPrice").Value & " , " & rs6.Fields("ConFAU").Value & ", " & rs6.Fields("ConFSU").Value & " , " & rs6.Fields("ConFTypeAU").Value & ", " & rs6.Fields("ConFTypeSU").Value & ", " & rs6.Fields("ListPriceMU").Value & ", " & rs6.Fields("ListPriceAU").Value & ", " & rs6.Fields("ListPriceSU").Value & ", " & rs6.Fields("Discount").Value & ", " & rs6.Fields("Markup").Value & ", '" & SqlText(rs6.Fields("LotUID").Value) & "', " & rs6.Fields("NotionalPer").Value & ", " & rs6.Fields("NotionalAmt").Value & " , " & rs6.Fields("GrdTag_GrdPrice").Value & " , " & rs6.Fields("GrdTag_GrdAmount").Value & " , " & rs6.Fields("v1").Value & " , " & rs6.Fields("v2").Value & " , " & rs6.Fields("v3").Value & " , '" & SqlText(rs6.Fields("GrdTag_Narration").Value) & "' "

                tmpstr = tmpstr & " )"
                C_EQ.RunTmpSqlQueryExecute(tmpstr)

                rs6.MoveNext()

            End While
            'While end

            n = n + 1

            ' The outer loop ends when rs reaches EOF; by then n points one slot past the last
            ' line written.
            rs.MoveNext()

        End While
        'While end


        rs = C_EQ.RunSqlQueryReturn("SELECT *  FROM BillSettlement where vchcode = " & Master_Code & " ")
        ' Every BillSettlement row of the voucher is assigned to the same udtBillingDetail, so
        ' when there are several rows the last one read is what the caller gets.
        While (rs.EOF = False)

            udtGetPurItemDetail.udtBillingDetail.AadharNo = rs.Fields("AadharNo").Value
            udtGetPurItemDetail.udtBillingDetail.Add1 = rs.Fields("Add1").Value
            udtGetPurItemDetail.udtBillingDetail.Add2 = rs.Fields("Add2").Value
            udtGetPurItemDetail.udtBillingDetail.Add3 = rs.Fields("Add3").Value
            udtGetPurItemDetail.udtBillingDetail.Add4 = rs.Fields("Add4").Value
            udtGetPurItemDetail.udtBillingDetail.EmailName = rs.Fields("EmailID").Value
            udtGetPurItemDetail.udtBillingDetail.GSTReportBasis = rs.Fields("GSTReport").Value
            udtGetPurItemDetail.udtBillingDetail.GSTTin = rs.Fields("GSTTIN").Value
            udtGetPurItemDetail.udtBillingDetail.ITPan = rs.Fields("ITPAN").Value
            udtGetPurItemDetail.udtBillingDetail.MobileNo = rs.Fields("MobileNo").Value
            udtGetPurItemDetail.udtBillingDetail.PartyName = rs.Fields("PartyName").Value
            udtGetPurItemDetail.udtBillingDetail.StateName = rs.Fields("StateName").Value
            udtGetPurItemDetail.udtBillingDetail.TypeDealer = rs.Fields("DealerType").Value


            rs.MoveNext()

        End While
        'While end


        n = 0
        ' n is reset to 0 so the bill sundry lines fill GridBSInfo from slot 0. ReDim gives 101
        ' empty slots (0 to 100).
        ReDim udtGetPurItemDetail.GridBSInfo(100)

        rs1 = New ADODB.Recordset
        rs1.CursorLocation = CursorLocationEnum.adUseClient
        ' Bill sundry lines are the Tran2 rows with TranType 2, in srno order.
        rs1 = C_EQ.RunSqlQueryReturn("SELECT *  FROM tran2 where vchcode = " & Master_Code & " and TranType = 2 order by srno")
        While (rs1.EOF = False)

            udtGetPurItemDetail.GridBSInfo(n).SeriesCode = rs1.Fields("SeriesCode").Value
            udtGetPurItemDetail.GridBSInfo(n).SrNo = rs1.Fields("SrNo").Value
            udtGetPurItemDetail.GridBSInfo(n).VchType = rs1.Fields("VchType").Value
            udtGetPurItemDetail.GridBSInfo(n).VchDate = rs1.Fields("Dated").Value
            udtGetPurItemDetail.GridBSInfo(n).VchCode = rs1.Fields("VchCode").Value
            udtGetPurItemDetail.GridBSInfo(n).Vchno = rs1.Fields("Vchno").Value
            udtGetPurItemDetail.GridBSInfo(n).BSCode = rs1.Fields("Mastercode1").Value
            ' The sundry's display name comes from C_MS.MasterCode2Name applied to Mastercode1.
            udtGetPurItemDetail.GridBSInfo(n).BSundryName = C_MS.MasterCode2Name(rs1.Fields("Mastercode1").Value)
            udtGetPurItemDetail.GridBSInfo(n).Calculate = rs1.Fields("v6").Value
            udtGetPurItemDetail.GridBSInfo(n).Percentage = rs1.Fields("V7").Value
            ' Amount is always stored as a magnitude, so a stored V3 of -250 becomes 250 and 250
            ' stays 250.
            If rs1.Fields("V3").Value < 0 Then
                udtGetPurItemDetail.GridBSInfo(n).Amount = rs1.Fields("V3").Value * -1
            Else
                udtGetPurItemDetail.GridBSInfo(n).Amount = rs1.Fields("V3").Value
            End If

            ' V4, V13 and V21 supply the posting account, the per-rupee rate field and the party
            ' posting account.
            udtGetPurItemDetail.GridBSInfo(n).AccountPost = rs1.Fields("V4").Value

            udtGetPurItemDetail.GridBSInfo(n).BSPerRs = rs1.Fields("V13").Value

            udtGetPurItemDetail.GridBSInfo(n).AccountPartyPost = rs1.Fields("V21").Value


            ' The row is advanced before n is raised; both must happen in each pass so the next
            ' line goes into the next slot.
            rs1.MoveNext()
            n = n + 1

        End While
        'While end

        Return udtGetPurItemDetail

    End Function

    ''' <summary>
    ''' Turns "12, ,34" into "12,34". Blank parts are skipped and each remaining part must parse as
    ''' a Long, otherwise ArgumentException is thrown naming PencingVchCode. An input with no codes
    ''' returns an empty string.
    ''' </summary>
    Private Function VchCodeList(ByVal Value As String) As String
        Dim Codes As New List(Of String)
        For Each Part As String In Split(Value, ",")
            Dim Code As Long
            If Part.Trim() = "" Then Continue For
            ' Parsing and then re-emitting with CStr means only plain digits with an optional sign
            ' reach the SQL, so " 007" becomes "7".
            If Not Long.TryParse(Part.Trim(), Code) Then Throw New ArgumentException("Invalid voucher code list.", "PencingVchCode")
            Codes.Add(CStr(Code))
        Next
        Return String.Join(",", Codes)
    End Function

    ''' <summary>
    ''' Returns "" for Nothing or DBNull. Otherwise it converts the value with CStr and doubles each
    ''' single quote, so it's becomes it''s, which keeps the value inside the surrounding quotes of
    ''' the built SQL.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
        Return Replace(CStr(Value), "'", "''")
    End Function

End Module
