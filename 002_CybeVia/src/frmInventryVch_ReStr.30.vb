' Fills an inventory voucher form from one or more pending source vouchers. It picks a loader call
' by the voucher's RectypeAdjustID and its pending-option settings, and some branches first query
' VchItemRef for references that still carry a nonzero main quantity. The loaded header data is
' copied into the shared vchData. Each item row, up to the first zero ItemCode, is then written to
' KpGridW1, mirrored into the per-form temp tables tran2 and VchBinItem keyed by FormID, and
' recalculated in a second pass. Bill sundries go to KpGridW2, and consumed items, when present,
' go to KpGridConsumed, whose temp-table serials are offset by 1000 and 1001. Total labels, GST
' and bill sundries are recalculated last, and NumericCodeList reduces the code list to integer
' entries before it is spliced into the SQL.
Imports ADODB
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.VoucherVariables
Imports GALRAZO.GlobalConstant
Imports GALRAZO.GlobalVariables

Imports GALRAZO.SubVoucherGlobalVariables

Imports GALRAZO.frmVchGlobalVar
Imports GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails
Imports GALRAZO.InventryVoucherUDT.TainInventryTable
Imports vb = Microsoft.VisualBasic

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "Varible Declartion"


#End Region


#Region "Form Varible"



#End Region


#Region "frmInventryVch_ReStr Loading Sub"


#End Region

#Region "Procedures"


#Region "Load Pending Voucher"


    ''' <summary>
    ''' Fills the voucher from pending source vouchers. PendingVchCode is a comma-separated list of
    ''' source voucher codes. For the rectype branches below whose pending option is off,
    ''' PendingRefCode is overwritten with the refcodes this method finds. Otherwise the caller's
    ''' value is passed through. One loader call fills PendingVchData, which then drives the item grid, the
    ''' bill sundry grid, the tran2 and VchBinItem temp rows and the total labels.
    ''' </summary>
    Private Sub LoadPendingVchData_Others(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")

        Dim tmpQry As String
        Dim rs As Recordset
        Dim i As Integer
        Dim strAllVchCode() As String
        Dim PendingVchData As TranSaleVchHeaderDetails
        Dim ptd As TranSaleVchHeaderDetails
        strAllVchCode = Split(PendingVchCode, ",")
        ' Reduces the caller's comma list to its integer entries for the IN (...) clauses of the
        ' queries below. For example "101, 102,x" becomes "101,102". A list with no integers
        ' becomes NULL, so "vchcode in (NULL)" matches no rows and the option-off branches collect
        ' no refcodes. The loader calls still receive the raw PendingVchCode, so this cleaned list
        ' only affects the queries written in this method.
        Dim vchCodeList As String = NumericCodeList(PendingVchCode)
        Dim strAllItemSrno() As String
        strAllItemSrno = Split(PendingItemSrno, ",")
        rs = New Recordset
        rs.CursorLocation = 3
        ' Every dotted name up to End With refers to the shared vchData, which this method fills
        ' and later methods read. The total labels after End With read vchData by name instead.
        ' The If blocks that follow are separate statements, not one chain, so each is tested in
        ' turn. A later block that also matches would call a loader again and overwrite
        ' PendingVchData.
        With vchData
            If .RectypeAdjustID = 16 And ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = False Then

                ' Builds the pending-balance query. The inner level groups VchItemRef rows of
                ' every refcode that appears on the given vouchers by refcode, v6 and itemsrno,
                ' and sums MainQty, AltQty and SubQty. Scalar subqueries take price
                ' (amount/MainQty), vchcode, ItemSrno and ParaItemSrno from the refcode's method =
                ' 1 row, so each refcode is expected to have at most one such row. The outer level
                ' sums again and keeps only refcodes whose main quantity does not net to zero.
                ' Example: rows of 10 and -4 give 6 and are kept; rows of 10 and -10 give 0 and
                ' are dropped.
                tmpQry = "select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
                " ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where   " &
                " refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where   " &
                " refcode in ( select refcode from vchitemref where   " &
                " vchcode in (" & vchCodeList & ")) group by refcode,v6,itemsrno) as t    " &
                " group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno    " &
                " ) as v where mqty<>0  order by tmpVchode,tmpItemsrono,tmpSrno"
                ' Replaces rs with the recordset the query helper returns for this query, so the
                ' cursor setting made on the fresh Recordset above does not carry over. The loop
                ' below reads refcode from each row until EOF.
                rs = C_EQ.RunSqlQueryReturn(tmpQry, 1)
                ' Seeds the list so that it is never empty and every real code follows a comma.
                ' Example: result rows with refcodes 501 and 502 give "-11,501,502". With no rows
                ' the list stays "-11". Because PendingRefCode is ByRef, the caller sees this
                ' rebuilt list, and any value it passed in is discarded.
                PendingRefCode = "-11"
                Do Until rs.EOF
                    PendingRefCode = PendingRefCode & "," & rs.Fields("refcode").Value
                    rs.MoveNext()
                Loop
                ' Hands the refcode list just built to the loader, together with the caller's item
                ' and para serial filters and this form's FormID. The loader's result is the
                ' single source for the grids, bill sundries and header fields filled below.
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

            ' With the purchase quotation pending option on, no query runs. The caller's
            ' PendingRefCode goes to the loader unchanged, so whatever selection the caller made
            ' is used as is.
            ElseIf .RectypeAdjustID = 16 And ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = True Then
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
            ' Rectype 17 is loaded only when the purchase quotation pending option is on. With the
            ' option off, no branch here sets PendingVchData for 17.
            ElseIf .RectypeAdjustID = 17 And ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = True Then
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
            End If
            If .RectypeAdjustID = 21 And ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = False Then

                ' Same shape as the rectype 16 query, but the rows being summed are restricted to
                ' rectype 21 and method = 1 before grouping. Only the source-side method = 1 rows
                ' of each qualifying refcode contribute to mqty, aqty and sqty here, unlike the
                ' unfiltered rectype 16 query.
                tmpQry = "select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
                " ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where   " &
                " refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where rectype = " & 21 & " and   method = 1 and refcode in ( select refcode from vchitemref where   " &
                " vchcode in (" & vchCodeList & ")) group by refcode,v6,itemsrno) as t    " &
                " group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno     " &
                " ) as v1 where mqty<>0 order by tmpVchode,tmpItemsrono,tmpSrno"
                rs = C_EQ.RunSqlQueryReturn(tmpQry, 1)
                PendingRefCode = "-11"
                Do Until rs.EOF
                    PendingRefCode = PendingRefCode & "," & rs.Fields("refcode").Value
                    rs.MoveNext()
                Loop
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

            ElseIf .RectypeAdjustID = 16 And ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = True Then
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
            End If
            If .RectypeAdjustID = 29 Then
                ' Rectype 29 uses a different loader that takes no FormID and is not gated by any
                ' pending option. PendingRefCode is passed through as the caller gave it, because
                ' no query rebuilds it for this rectype.
                PendingVchData = LoadPendingSaleInvVch_ref_TrackFinishGoods_DLL(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno)
            End If
            If .RectypeAdjustID = 8 And ConfInventoryVij.udtInvSaleChalanDet.EnablePendingSaleChallan = False Then

                ' Same query shape as rectype 16, with no rectype or method filter on the summed
                ' rows. Here it is gated by the sale challan pending option instead of the
                ' purchase quotation option. The mqty <> 0 filter is applied in the outermost
                ' select.
                tmpQry = "select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
                " ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where   " &
                " refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  " &
                " refcode in ( select refcode from vchitemref where   " &
                " vchcode in (" & vchCodeList & ")) group by refcode,v6,itemsrno) as t    " &
                " group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno    " &
                " order by tmpVchode,tmpItemsrono,tmpSrno ) where mqty<>0"
                rs = C_EQ.RunSqlQueryReturn(tmpQry, 1)
                PendingRefCode = "-11"
                Do Until rs.EOF
                    PendingRefCode = PendingRefCode & "," & rs.Fields("refcode").Value
                    rs.MoveNext()
                Loop
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

            ' With the sale challan pending option on, the caller's refcodes are used as given and
            ' no balance query runs.
            ElseIf .RectypeAdjustID = 8 And ConfInventoryVij.udtInvSaleChalanDet.EnablePendingSaleChallan = True Then
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
            End If

            'Here We are Getting Pending & its Reffere Voucher Code 
            If .RectypeAdjustID = 1 And ConfInventoryVij.udtInvSaleQuotationDet.EnablePendingSaleQuotation = False Then

                ' The sale quotation pending-off branch also uses the unfiltered rectype 16 query
                ' shape. Every refcode touched by the listed vouchers is summed over all its rows,
                ' whatever their rectype or method.
                tmpQry = "select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
                " ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where   " &
                " refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  " &
                " refcode in ( select refcode from vchitemref where" &
                " vchcode in (" & vchCodeList & ")) group by refcode,v6,itemsrno) as t     " &
                " group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      " &
                " ) as m where mqty<>0 order by tmpVchode,tmpItemsrono,tmpSrno"

                rs = C_EQ.RunSqlQueryReturn(tmpQry, 1)
                PendingRefCode = "-11"
                Do Until rs.EOF
                    PendingRefCode = PendingRefCode & "," & rs.Fields("refcode").Value
                    rs.MoveNext()
                Loop
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

            ' With the sale quotation pending option on, the loader receives the caller's
            ' PendingRefCode unchanged.
            ElseIf .RectypeAdjustID = 1 And ConfInventoryVij.udtInvSaleQuotationDet.EnablePendingSaleQuotation = True Then

                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
            End If
            If ConfInventoryVij.udtInvPurchaseOrderDet.EnablePendingPurchOrder = False And .RectypeAdjustID = 18 Then

                ' Here the filter sits in the refcode subquery, not on the summed rows. A refcode
                ' qualifies only if it appears on a rectype 18 row whose method is not 3 for one
                ' of the listed vouchers. Once it qualifies, all of its rows, of any rectype, are
                ' summed into the balance.
                tmpQry = "select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
                " ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where  " &
                " refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where  " &
                " refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where   " &
                " refcode in ( select refcode from vchitemref where rectype = " & 18 & " and   method <> 3 and vchcode in (" & vchCodeList & ")) group by refcode,v6,itemsrno) as t    " &
                " group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno    " &
                " ) as v where mqty<>0  order by tmpVchode,tmpItemsrono,tmpSrno "
                rs = C_EQ.RunSqlQueryReturn(tmpQry, 1)
                PendingRefCode = "-11"
                Do Until rs.EOF
                    PendingRefCode = PendingRefCode & "," & rs.Fields("refcode").Value
                    rs.MoveNext()
                Loop
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

            ElseIf ConfInventoryVij.udtInvPurchaseOrderDet.EnablePendingPurchOrder = True And .RectypeAdjustID = 18 Then
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
            End If
            If ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = False And .RectypeAdjustID = 3 And .Rectype = 34 Then

                ' For RectypeAdjustID 3 the order of the conditions matters. When the voucher's
                ' own Rectype is 34, this unfiltered query runs and the next ElseIf is skipped.
                ' Every other rectype with adjust ID 3 and the sale order option off falls to the
                ' filtered query below.
                tmpQry = "select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
                " ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where  " &
                " refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where     " &
                " refcode in ( select refcode from vchitemref where   " &
                " vchcode in (" & vchCodeList & ")) group by refcode,v6,itemsrno) as t     " &
                " group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      " &
                " ) as mm where mqty<>0 order by tmpVchode,tmpItemsrono,tmpSrno"
                rs = C_EQ.RunSqlQueryReturn(tmpQry, 1)
                PendingRefCode = "-11"
                Do Until rs.EOF
                    PendingRefCode = PendingRefCode & "," & rs.Fields("refcode").Value
                    rs.MoveNext()
                Loop
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

            ElseIf ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = False And .RectypeAdjustID = 3 Then

                ' Sums only rows of rectype 3 whose method is not 3, so other rows attached to the
                ' same refcode do not change the pending balance that mqty <> 0 tests.
                tmpQry = "select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
                " ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where   " &
                " refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & 3 & " and   method <> 3 and  " &
                " refcode in ( select refcode from vchitemref where   " &
                " vchcode in (" & vchCodeList & ")) group by refcode,v6,itemsrno) as t     " &
                " group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      " &
                " ) as mm where mqty<>0 order by tmpVchode,tmpItemsrono,tmpSrno"
                rs = C_EQ.RunSqlQueryReturn(tmpQry, 1)
                PendingRefCode = "-11"
                Do Until rs.EOF
                    PendingRefCode = PendingRefCode & "," & rs.Fields("refcode").Value
                    rs.MoveNext()
                Loop
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

            ' Adjust IDs 37, 38 and 39 sit in the same ElseIf chain, but the earlier conditions
            ' require ID 3, so these are reached for any of them. They load with the caller's
            ' refcodes, whatever the pending settings are.
            ElseIf .RectypeAdjustID = 38 Or .RectypeAdjustID = 37 Then
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
            ElseIf .RectypeAdjustID = 39 Then
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
            ElseIf ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = True And .RectypeAdjustID = 3 Then
                ' Adjust ID 3 with the sale order pending option on skips the query and passes the
                ' caller's refcodes through.
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
            End If
            If ConfInventoryVij.udtInvPurchaseChalanDet.EnablePendingPurchChallan = False And .RectypeAdjustID = 25 Then

                ' For rectype 25 the rectype filter is on the summed rows. Only rectype 25
                ' quantities of each referenced refcode count toward the balance that decides
                ' whether the refcode is listed.
                tmpQry = "select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
                " ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where  " &
                " refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where   " &
                " refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where    " &
                " refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    " &
                " refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where    " &
                " rectype = " & 25 & " and refcode in ( select refcode from vchitemref where    " &
                " vchcode in (" & vchCodeList & ")) group by refcode,v6,itemsrno) as t     " &
                " group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      " &
                " ) as mm where mqty<>0 order by tmpVchode,tmpItemsrono,tmpSrno"
                rs = C_EQ.RunSqlQueryReturn(tmpQry, 1)
                PendingRefCode = "-11"
                Do Until rs.EOF
                    PendingRefCode = PendingRefCode & "," & rs.Fields("refcode").Value
                    rs.MoveNext()
                Loop
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

            ElseIf ConfInventoryVij.udtInvPurchaseChalanDet.EnablePendingPurchChallan = True And .RectypeAdjustID = 25 Then
                ' With the purchase challan pending option on, no balance query runs, and
                ' PendingRefCode is left as the caller passed it.
                PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, .RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

            End If
            ' Grid data comes from whichever loader branch ran. If RectypeAdjustID matched none of
            ' them, PendingVchData keeps its default value.
            .GridInfo = PendingVchData.GridInfo
            .GridInfoConsumed = ptd.GridInfoConsumed
            ' Bill sundry rows come from the same loader result as the items. The bill sundry loop
            ' below checks this array with IsNothing before reading it, because a loader may leave
            ' it unallocated.
            .GridBSInfo = PendingVchData.GridBSInfo
            'Bug FCNo. 0791   
            .udtSalesman.SpecifySalesman1 = udtVchSalemanDetail.SpecifySalesman1
            ' The three salesman slots are copied from udtVchSalemanDetail, not from
            ' PendingVchData. Loading pending vouchers therefore leaves the salesman settings as
            ' they already stood for this form.
            .udtSalesman.SalesmanName1 = udtVchSalemanDetail.SalesmanName1
            .udtSalesman.Mode1 = udtVchSalemanDetail.Mode1
            .udtSalesman.Commission1 = udtVchSalemanDetail.Commission1
            .udtSalesman.CommissionAmt1 = udtVchSalemanDetail.CommissionAmt1

            .udtSalesman.SpecifySalesman2 = udtVchSalemanDetail.SpecifySalesman2
            .udtSalesman.SalesmanName2 = udtVchSalemanDetail.SalesmanName2
            .udtSalesman.Mode2 = udtVchSalemanDetail.Mode2
            .udtSalesman.Commission2 = udtVchSalemanDetail.Commission2
            .udtSalesman.CommissionAmt2 = udtVchSalemanDetail.CommissionAmt2


            .udtSalesman.SpecifySalesman3 = udtVchSalemanDetail.SpecifySalesman3
            .udtSalesman.SalesmanName3 = udtVchSalemanDetail.SalesmanName3
            .udtSalesman.Mode3 = udtVchSalemanDetail.Mode3
            .udtSalesman.Commission3 = udtVchSalemanDetail.Commission3
            .udtSalesman.CommissionAmt3 = udtVchSalemanDetail.CommissionAmt3
            '----------------------------------


            .SalePurType = PendingVchData.SalePurType
            ' Shows the sale type's name, looked up from its master code, and reloads STypes for
            ' that code. Anything that reads STypes afterwards sees the pending voucher's sale
            ' type, not the one the form had before.
            txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(.SalePurType)
            STypes = C_MConfig.LoadSaleTypeMaster(.SalePurType, 0)


            ' The material centre code is stored on vchData and its master name is shown in
            ' txtMatCent, both taken from the loaded data.
            .MatCent = PendingVchData.MatCent
            txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(PendingVchData.MatCent)
            ' Copies the party billing fields one by one from the loaded header into vchData. A
            ' field of udtBillingDetail not listed here keeps its previous value.
            .udtBillingDetail.AadharNo = PendingVchData.udtBillingDetail.AadharNo
            .udtBillingDetail.Add1 = PendingVchData.udtBillingDetail.Add1
            .udtBillingDetail.Add2 = PendingVchData.udtBillingDetail.Add2
            .udtBillingDetail.Add3 = PendingVchData.udtBillingDetail.Add3
            .udtBillingDetail.Add4 = PendingVchData.udtBillingDetail.Add4
            .udtBillingDetail.EmailName = PendingVchData.udtBillingDetail.EmailName
            .udtBillingDetail.GSTReportBasis = PendingVchData.udtBillingDetail.GSTReportBasis
            .udtBillingDetail.GSTTin = PendingVchData.udtBillingDetail.GSTTin
            .udtBillingDetail.ITPan = PendingVchData.udtBillingDetail.ITPan
            .udtBillingDetail.MobileNo = PendingVchData.udtBillingDetail.MobileNo
            .udtBillingDetail.PartyName = PendingVchData.udtBillingDetail.PartyName
            .udtBillingDetail.StateName = PendingVchData.udtBillingDetail.StateName
            .udtBillingDetail.TypeDealer = PendingVchData.udtBillingDetail.TypeDealer

            ' Mirrors the billing fields just copied into udtVchGSTReportDetail, so the GST report
            ' detail starts out equal to the loaded billing detail. Change both lists together if
            ' a billing field is added.
            udtVchGSTReportDetail.AadharNo = .udtBillingDetail.AadharNo
            udtVchGSTReportDetail.Add1 = .udtBillingDetail.Add1
            udtVchGSTReportDetail.Add2 = .udtBillingDetail.Add2
            udtVchGSTReportDetail.Add3 = .udtBillingDetail.Add3
            udtVchGSTReportDetail.Add4 = .udtBillingDetail.Add4
            udtVchGSTReportDetail.EmailName = .udtBillingDetail.EmailName
            udtVchGSTReportDetail.GSTReportBasis = .udtBillingDetail.GSTReportBasis
            udtVchGSTReportDetail.GSTTin = .udtBillingDetail.GSTTin
            udtVchGSTReportDetail.ITPan = .udtBillingDetail.ITPan
            udtVchGSTReportDetail.MobileNo = .udtBillingDetail.MobileNo
            udtVchGSTReportDetail.PartyName = .udtBillingDetail.PartyName
            udtVchGSTReportDetail.StateName = .udtBillingDetail.StateName
            udtVchGSTReportDetail.TypeDealer = .udtBillingDetail.TypeDealer

            Dim tmpcnt As Integer
            Dim tmpR1 As Integer
            Dim tmpR2 As Integer
            '==========================================
            For tmpcnt = 0 To 999
                ' Counts the leading rows with a nonzero ItemCode. The count is only the progress
                ' bar divisor. Example: four loaded items stop the loop with tmpcnt = 4; a full
                ' array of 1000 rows leaves tmpcnt at 1000 after the For ends.
                If .GridInfo(tmpcnt).ItemCode = 0 Then Exit For
            Next
            '==========================================

            For tmpR1 = 0 To 999

                ' A zero ItemCode marks the end of the loaded items, so rows after the first gap
                ' are never shown. Grid rows are addressed by the same index as GridInfo, so
                ' KpGridW1 must already have at least as many rows as there are items.
                If .GridInfo(tmpR1).ItemCode = 0 Then Exit For
                'Counting              
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value = .GridInfo(tmpR1).ItemName
                ' For the first row only, each enabled picture box is pointed at a file named
                ' after the item in the configured image folder. Example: item "Bolt" gives
                ' ImgItmFolder\Bolt.jpg.
                If tmpR1 = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value & ".jpg"
                If tmpR1 = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value & ".jpg"

                KpBackScreen1.ProgBar.Visible = True
                ' Percent done, from the row index and the count found above. Example: with tmpcnt
                ' = 4, row 2 gives CInt(200 / 4) = 50. Row 0 exists only when tmpcnt is at least
                ' 1, so the divisor is not zero here.
                KpBackScreen1.ProgBar.Value = CInt((tmpR1 * 100) / tmpcnt)
                ' Lets the window repaint the progress bar during a long load. Other queued UI
                ' events can also run at this point, while the grid is only partly filled.
                System.Windows.Forms.Application.DoEvents()
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMasterAlias).Value = .GridInfo(tmpR1).ItemAliasName  ' Item Master Alias
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Alias).Value = .GridInfo(tmpR1).ItemAlias   ' Transaction Alias
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AccountPost).Value = .GridInfo(tmpR1).AccPostName_name   ' Account Post
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PriceCategory).Value = .GridInfo(tmpR1).ItemPriceCategory  ' Price Category

                ' Resolves the item's parent group code through the master and shows that group's
                ' name.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(.GridInfo(tmpR1).ItemCode)) ' Item Group
                ' Voucher types 9, 11, 12, 40, 41, 5, 31, 26 and 10 show free quantities with the
                ' sign flipped. Example: a stored FreeMU of -2 appears as 2. Types 2, 32, 8, 6, 4,
                ' 39, 13, 27 and 3 show the stored value. Any other type leaves these cells
                ' untouched. The same two type sets decide every sign flip below, including the
                ' total labels.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeQty).Value = .GridInfo(tmpR1).FreeMU * -1
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeMU).Value = .GridInfo(tmpR1).FreeMU * -1
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeQty).Value = .GridInfo(tmpR1).FreeMU
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeMU).Value = .GridInfo(tmpR1).FreeMU
                End If

                ' Conversion factors are formatted with the alternate-unit and sub-unit decimal
                ' settings, not the main quantity decimals.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(.GridInfo(tmpR1).ConFAU, ConfInventoryVij.AltQtyDecimal) ' Condition for Alt Unit
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(.GridInfo(tmpR1).ConFSU, ConfInventoryVij.SubUnitDecimal)   ' Condition for Sub Unit
                ' The list rate and rate cells get their raw loaded values here. The rate cell is
                ' replaced further down whenever the per-unit selection matches one of the row's
                ' units.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAllUnit).Value = .GridInfo(tmpR1).ListPriceAllUnit  ' List Rate
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RatePerUnit).Value = .GridInfo(tmpR1).RatePerUnit 'Rate 
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_BCN).Value = .GridInfo(tmpR1).BCN  'Barcode NO
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Para1).Value = .GridInfo(tmpR1).Para1   'Para 
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Para2).Value = .GridInfo(tmpR1).Para2   'Para 
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Para3).Value = .GridInfo(tmpR1).Para3   'Para 
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Para4).Value = .GridInfo(tmpR1).Para4   'Para 
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Para5).Value = .GridInfo(tmpR1).Para5   'Para 
                ' Free alternate quantity follows the same sign rule by voucher type as FreeMU
                ' above, formatted with the main quantity decimals.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(.GridInfo(tmpR1).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(.GridInfo(tmpR1).FreeAU, ConfInventoryVij.QtyDecimal)
                End If


                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(.GridInfo(tmpR1).ConFSU, ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = .GridInfo(tmpR1).ConFTypeSU

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(.GridInfo(tmpR1).FreeSU * -1, ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(.GridInfo(tmpR1).FreeSU, ConfInventoryVij.QtyDecimal)
                End If

                ' Main-unit list price and net price use the item price decimal setting. The
                ' alternate and sub-unit list prices further down are fixed at two decimals.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(.GridInfo(tmpR1).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)  ' Converted Amt Widout Converted to Main Units
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(.GridInfo(tmpR1).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
                ' The three quantities are formatted with their own unit decimal settings. These
                ' cells feed the Qty cell chosen below and the VchBinItem row written at the end
                ' of the row.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(.GridInfo(tmpR1).MainQty, ConfInventoryVij.QtyDecimal)   'Main Quantity

                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(.GridInfo(tmpR1).AltQty, ConfInventoryVij.AltQtyDecimal)  ' Alt Quantity
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(.GridInfo(tmpR1).SubQty, ConfInventoryVij.SubUnitDecimal)   ' Sub Quantity
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = .GridInfo(tmpR1).GrdTag_UnitName   'Unit
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value = .GridInfo(tmpR1).MainUnitName   'Main Unit
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value = .GridInfo(tmpR1).AltUnitName 'Alt Unit
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value = .GridInfo(tmpR1).SubUnitName 'Sub Unit
                ' Overwrites the unit cell, which was just set from GrdTag_UnitName, with the main
                ' unit name. The Qty selection below therefore compares the unit cell with its own
                ' copy of the main unit, and Qty is filled from MainQty whenever that comparison
                ' holds.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value

                ' The Qty cell takes the quantity of whichever unit the unit cell matches, tested
                ' in the order main, alternate, sub. The free quantity and free unit name are set
                ' in the same branch, with the same sign rule by voucher type.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(.GridInfo(tmpR1).MainQty, ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(.GridInfo(tmpR1).AltQty, ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(.GridInfo(tmpR1).SubQty, ConfInventoryVij.SubUnitDecimal)
                    End If
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(.GridInfo(tmpR1).FreeQty * -1, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeUnit).Value = .GridInfo(tmpR1).FreeUnitName
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(.GridInfo(tmpR1).MainQty, ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(.GridInfo(tmpR1).AltQty, ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value = KPQuantityFormat(.GridInfo(tmpR1).SubQty, ConfInventoryVij.SubUnitDecimal)
                    End If
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(.GridInfo(tmpR1).FreeQty, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeUnit).Value = .GridInfo(tmpR1).FreeUnitName
                End If
                ' Builds a readable conversion label from the unit names. ConFTypeAU 0 gives
                ' "alt/main" and 1 gives "main/alt". Example: alternate "Box" and main "Pcs" with
                ' type 0 give "Box/Pcs". Any other value leaves the cell empty or as it was.
                If .GridInfo(tmpR1).ConFTypeAU = 0 Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value
                If .GridInfo(tmpR1).ConFTypeAU = 1 Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value

                ' ConFTypeSU 0 to 3 give sub/alt, alt/sub, sub/main and main/sub. Other values
                ' keep the raw number written into the cell a few lines above.
                If .GridInfo(tmpR1).ConFTypeSU = 0 Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value
                If .GridInfo(tmpR1).ConFTypeSU = 1 Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value
                If .GridInfo(tmpR1).ConFTypeSU = 2 Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value
                If .GridInfo(tmpR1).ConFTypeSU = 3 Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value

                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisStructure).Value = .GridInfo(tmpR1).ItemDisStrature     'Discount Structure

                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkStructure).Value = .GridInfo(tmpR1).ItemMarkStrature

                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MC).Value = .GridInfo(tmpR1).MatCentName

                ' Reads the additional fields only when this row's Info array has been allocated,
                ' and then uses only element 0 of it. Rows without an array keep whatever the
                ' three add-field cells held.
                If IsArray(udtAddFieldMultiple_Details(tmpR1).Info) = True Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(tmpR1).Info(0).AddfldNumber1
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(tmpR1).Info(0).AddfldNumber2
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(tmpR1).Info(0).AddfldNumber3
                End If

                ' Rewrites all three free quantities with quantity formatting, replacing the
                ' unformatted FreeMU written earlier for the same row. Later reads of these cells,
                ' such as CDbl in the VchBinItem insert, see the formatted text.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(.GridInfo(tmpR1).FreeMU * -1, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(.GridInfo(tmpR1).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(.GridInfo(tmpR1).FreeSU * -1, ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(.GridInfo(tmpR1).FreeMU, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(.GridInfo(tmpR1).FreeAU, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(.GridInfo(tmpR1).FreeSU, ConfInventoryVij.QtyDecimal)
                End If

                'Notes
                'tmpUdtVchInfo's ItemDesc1 string change to array of Descriptions
                tmpUdtVchInfo(tmpR1).AddFld = .GridInfo(tmpR1).AddFld
                ' Copies Desc1 to Desc20 into ItemDesc(0) to ItemDesc(19) of the row's note
                ' record, so that record must hold at least 20 description slots.
                tmpUdtVchInfo(tmpR1).ItemDesc(0).DesciptionValue = .GridInfo(tmpR1).Desc1
                tmpUdtVchInfo(tmpR1).ItemDesc(1).DesciptionValue = .GridInfo(tmpR1).Desc2
                tmpUdtVchInfo(tmpR1).ItemDesc(2).DesciptionValue = .GridInfo(tmpR1).Desc3
                tmpUdtVchInfo(tmpR1).ItemDesc(3).DesciptionValue = .GridInfo(tmpR1).Desc4
                tmpUdtVchInfo(tmpR1).ItemDesc(4).DesciptionValue = .GridInfo(tmpR1).Desc5
                tmpUdtVchInfo(tmpR1).ItemDesc(5).DesciptionValue = .GridInfo(tmpR1).Desc6
                tmpUdtVchInfo(tmpR1).ItemDesc(6).DesciptionValue = .GridInfo(tmpR1).Desc7
                tmpUdtVchInfo(tmpR1).ItemDesc(7).DesciptionValue = .GridInfo(tmpR1).Desc8
                tmpUdtVchInfo(tmpR1).ItemDesc(8).DesciptionValue = .GridInfo(tmpR1).Desc9
                tmpUdtVchInfo(tmpR1).ItemDesc(9).DesciptionValue = .GridInfo(tmpR1).Desc10

                tmpUdtVchInfo(tmpR1).ItemDesc(10).DesciptionValue = .GridInfo(tmpR1).Desc11
                tmpUdtVchInfo(tmpR1).ItemDesc(11).DesciptionValue = .GridInfo(tmpR1).Desc12
                tmpUdtVchInfo(tmpR1).ItemDesc(12).DesciptionValue = .GridInfo(tmpR1).Desc13
                tmpUdtVchInfo(tmpR1).ItemDesc(13).DesciptionValue = .GridInfo(tmpR1).Desc14
                tmpUdtVchInfo(tmpR1).ItemDesc(14).DesciptionValue = .GridInfo(tmpR1).Desc15
                tmpUdtVchInfo(tmpR1).ItemDesc(15).DesciptionValue = .GridInfo(tmpR1).Desc16
                tmpUdtVchInfo(tmpR1).ItemDesc(16).DesciptionValue = .GridInfo(tmpR1).Desc17
                tmpUdtVchInfo(tmpR1).ItemDesc(17).DesciptionValue = .GridInfo(tmpR1).Desc18
                tmpUdtVchInfo(tmpR1).ItemDesc(18).DesciptionValue = .GridInfo(tmpR1).Desc19
                tmpUdtVchInfo(tmpR1).ItemDesc(19).DesciptionValue = .GridInfo(tmpR1).Desc20

                'Para 

                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Para1).Value = .GridInfo(tmpR1).Para1   'Para 
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Para2).Value = .GridInfo(tmpR1).Para2   'Para 
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Para3).Value = .GridInfo(tmpR1).Para3   'Para 
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Para4).Value = .GridInfo(tmpR1).Para4   'Para 
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Para5).Value = .GridInfo(tmpR1).Para5   'Para 


                ' The row net amount uses the currency decimal setting, while the GST percentages
                ' and amounts below are fixed at two decimals.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(.GridInfo(tmpR1).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace) ' NetAmt

                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(.GridInfo(tmpR1).IGSTPer, 2) ' IGSTPer
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(.GridInfo(tmpR1).CGSTPer, 2) ' CGSTPer
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(.GridInfo(tmpR1).SGSTPer, 2) ' SGSTPer

                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(.GridInfo(tmpR1).IGSTAmt, 2) ' IGSTAmt
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(.GridInfo(tmpR1).CGSTAmt, 2) ' CGSTAmt
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(.GridInfo(tmpR1).SGSTAmt, 2) ' SGSTAmt

                ' The alternate and sub-unit list prices are fixed at two decimals. The
                ' rate-per-unit selection below reads them back from these formatted cells.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(.GridInfo(tmpR1).ListPriceAU, 2)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(.GridInfo(tmpR1).ListPriceSU, 2)
                ' In this grid the five discount rates use the item discount decimal setting. The
                ' consumed grid writes the same fields with a fixed two decimals.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(.GridInfo(tmpR1).Discount1, ConfInventoryVij.ItemDiscountPriceDecimal)  ' Discount 1 Price
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(.GridInfo(tmpR1).Discount2, ConfInventoryVij.ItemDiscountPriceDecimal)  ' Discount 2 Price
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(.GridInfo(tmpR1).Discount3, ConfInventoryVij.ItemDiscountPriceDecimal)  ' Discount 3 Price
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(.GridInfo(tmpR1).Discount4, ConfInventoryVij.ItemDiscountPriceDecimal)  ' Discount 4 Price
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(.GridInfo(tmpR1).Discount5, ConfInventoryVij.ItemDiscountPriceDecimal)  ' Discount 5 Price

                ' Called after the five discount cells of this row are written, so it works on the
                ' values just loaded for the row.
                discountDecimalsetting(tmpR1)

                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(.GridInfo(tmpR1).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(.GridInfo(tmpR1).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(.GridInfo(tmpR1).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(.GridInfo(tmpR1).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(.GridInfo(tmpR1).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

                ' Discount and markup amounts use two decimals, while the discount and markup
                ' rates use the item discount decimal setting.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(.GridInfo(tmpR1).DisAmt1, 2)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(.GridInfo(tmpR1).DisAmt2, 2)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(.GridInfo(tmpR1).DisAmt3, 2)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(.GridInfo(tmpR1).DisAmt4, 2)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(.GridInfo(tmpR1).DisAmt5, 2)

                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(.GridInfo(tmpR1).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(.GridInfo(tmpR1).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(.GridInfo(tmpR1).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(.GridInfo(tmpR1).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(.GridInfo(tmpR1).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(.GridInfo(tmpR1).Markamt1, 2)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(.GridInfo(tmpR1).Markamt2, 2)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(.GridInfo(tmpR1).Markamt3, 2)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(.GridInfo(tmpR1).Markamt4, 2)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(.GridInfo(tmpR1).Markamt5, 2)

                ' These formatted totals are later overwritten with the unformatted values from
                ' GridInfo, so the unformatted text is what stays in these cells.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(.GridInfo(tmpR1).TotalDiscount, 2) 'Total Discount %
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(.GridInfo(tmpR1).TotalMarkup, 2)  'Total Markup %


                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(.GridInfo(tmpR1).IGSTAmt, 2)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(.GridInfo(tmpR1).CGSTAmt, 2)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(.GridInfo(tmpR1).SGSTAmt, 2)

                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(.GridInfo(tmpR1).ItemMRP, 2)  'Item MRP Rate

                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(.GridInfo(tmpR1).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PerUnitSelection).Value = .GridInfo(tmpR1).PerUnitSelectionName ' Per Unit Selection
                ' Chooses the displayed rate from the list price of the unit named in the per-unit
                ' selection cell: main gives ListPriceMU, alternate gives ListPriceAU, sub gives
                ' ListPriceSU. Example: a selection of "Box" that equals the alternate unit "Box"
                ' shows the formatted ListPriceAU. With no match, the raw RatePerUnit written
                ' earlier stays.
                If KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value, ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value, ConfInventoryVij.ItemPriceDecimal)
                End If

                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(.GridInfo(tmpR1).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(.GridInfo(tmpR1).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(.GridInfo(tmpR1).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)
                ' Replaces the two-decimal totals written earlier with the raw loaded values, and
                ' sets the after-discount value unformatted.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TotalDis).Value = .GridInfo(tmpR1).TotalDiscount
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AfterDiscount).Value = .GridInfo(tmpR1).AfterDiscount
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TotalMrk).Value = .GridInfo(tmpR1).TotalMarkup
                ' Amount before tax is formatted to two decimals. Tax amount, HSN code and tax
                ' type are shown as loaded, and the tax type is turned into a label a few lines
                ' below.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(.GridInfo(tmpR1).AmtBeforeTax, 2)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt).Value = .GridInfo(tmpR1).TaxAmt
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_HSNCode).Value = .GridInfo(tmpR1).HSNCode
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxType).Value = .GridInfo(tmpR1).TaxType
                ' Per-row salesman names, modes, percentages, amounts and applied flags are copied
                ' from the loaded row. The header-level salesman slots above came from
                ' udtVchSalemanDetail instead.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Saleman1).Value = .GridInfo(tmpR1).Saleman1
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Saleman2).Value = .GridInfo(tmpR1).Saleman2
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Saleman3).Value = .GridInfo(tmpR1).Saleman3
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SalemanMode1).Value = .GridInfo(tmpR1).SalemanMode1
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SalemanMode2).Value = .GridInfo(tmpR1).SalemanMode2
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SalemanMode3).Value = .GridInfo(tmpR1).SalemanMode3
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SalemanPer1).Value = .GridInfo(tmpR1).SalemanPer1
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SalemanPer2).Value = .GridInfo(tmpR1).SalemanPer2
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SalemanPer3).Value = .GridInfo(tmpR1).SalemanPer3
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SalemanAmt1).Value = .GridInfo(tmpR1).SalemanAmt1
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SalemanAmt2).Value = .GridInfo(tmpR1).SalemanAmt2
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SalemanAmt3).Value = .GridInfo(tmpR1).SalemanAmt3
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SalemanApplied1).Value = .GridInfo(tmpR1).SpcSalemanApplied1
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SalemanApplied2).Value = .GridInfo(tmpR1).SpcSalemanApplied2
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SalemanApplied3).Value = .GridInfo(tmpR1).SpcSalemanApplied3
                ' Turns the tax type code 0 to 4 into its label: Exempt, Zero Rated, Nil Rated,
                ' Non GST, Taxable. The code is read from udtInventryGridDetails at the same
                ' index, not from GridInfo. Any other value keeps the raw tax type written just
                ' above.
                If udtInventryGridDetails(tmpR1).TaxType = 0 Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxType).Value = "Exempt"
                If udtInventryGridDetails(tmpR1).TaxType = 1 Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxType).Value = "Zero Rated"
                If udtInventryGridDetails(tmpR1).TaxType = 2 Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxType).Value = "Nil Rated"
                If udtInventryGridDetails(tmpR1).TaxType = 3 Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxType).Value = "Non GST"
                If udtInventryGridDetails(tmpR1).TaxType = 4 Then KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxType).Value = "Taxable"

                ' The multi-currency amounts, currency code and rate come from
                ' udtInventryGridDetails at the same row index, not from the loaded pending data.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(tmpR1).AmtBeforTax_MultiCurr
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR1).IGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR1).CessIGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR1).ACessIGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR1).CGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR1).SGSTAmt_MultiCurr
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(tmpR1).TaxAmt_MultiCurr
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(tmpR1).NetAmt_MultiCurr
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(tmpR1).CurrencyCode
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(tmpR1).CurrencyRate

                ' Discount/Markup on Row Not taken in PO Qty.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DiscountAccountName1).Value = .GridInfo(tmpR1).DiscountAccount1
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DiscountAccountName2).Value = .GridInfo(tmpR1).DiscountAccount2
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DiscountAccountName3).Value = .GridInfo(tmpR1).DiscountAccount3
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DiscountAccountName4).Value = .GridInfo(tmpR1).DiscountAccount4
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DiscountAccountName5).Value = .GridInfo(tmpR1).DiscountAccount5
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkupAccountName1).Value = .GridInfo(tmpR1).MarkupAccount1
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkupAccountName2).Value = .GridInfo(tmpR1).MarkupAccount2
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkupAccountName3).Value = .GridInfo(tmpR1).MarkupAccount3
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkupAccountName4).Value = .GridInfo(tmpR1).MarkupAccount4
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkupAccountName5).Value = .GridInfo(tmpR1).MarkupAccount5

                ' Discount and markup amounts for up to five levels each are written as loaded,
                ' without formatting.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DiscountAmt1).Value = .GridInfo(tmpR1).DiscountAmount1
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DiscountAmt2).Value = .GridInfo(tmpR1).DiscountAmount2
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DiscountAmt3).Value = .GridInfo(tmpR1).DiscountAmount3
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DiscountAmt4).Value = .GridInfo(tmpR1).DiscountAmount4
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_DiscountAmt5).Value = .GridInfo(tmpR1).DiscountAmount5
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkupAmt1).Value = .GridInfo(tmpR1).MarkupAmount1
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkupAmt2).Value = .GridInfo(tmpR1).MarkupAmount2
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkupAmt3).Value = .GridInfo(tmpR1).MarkupAmount3
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkupAmt4).Value = .GridInfo(tmpR1).MarkupAmount4
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_MarkupAmt5).Value = .GridInfo(tmpR1).MarkupAmount5

                'ItemOrginalTaxCategory_IGST & other(on 19.01.2018)

                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = .GridInfo(tmpR1).ItemOrginalTaxCategory_IGST
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = .GridInfo(tmpR1).ItemOrginalTaxCategory_CGST
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = .GridInfo(tmpR1).ItemOrginalTaxCategory_SGST

                ' The IGST, CGST and SGST account-post values and the original tax categories are
                ' copied per row, as loaded.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AccPostTax_IGST).Value = .GridInfo(tmpR1).AccPostTax_IGST
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AccPostTax_CGST).Value = .GridInfo(tmpR1).AccPostTax_CGST
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AccPostTax_SGST).Value = .GridInfo(tmpR1).AccPostTax_SGST


                ' The cess and additional-cess account posts shown here are read back from these
                ' cells into tran2 a few lines below.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_CessAccPost).Value = .GridInfo(tmpR1).AccPostTaxableNameCess
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ACessAccPost).Value = .GridInfo(tmpR1).AccPostTaxableNameACess

                ' The after-bill-sundry adjustment and the price list index are stored on the row.
                ' The index can be changed below before it is used to pick the list entry.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = .GridInfo(tmpR1).ItemAfterBSundryAdjustment
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMultiPriceLst).Value = .GridInfo(tmpR1).ItemMultiPriceLst


                ' Price list selection is skipped for the listed txtType2 modes. For any other
                ' mode, the row's ItemMultiPriceLst is checked against the entries in
                ' txtFindIDPostion.
                If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                    ' A list with exactly one entry, or the stored value -10, resets the index to
                    ' 0. The reset is written back into vchData.GridInfo as well as used here.
                    If txtFindIDPostion.ListBox1.Items.Count = 1 Or .GridInfo(tmpR1).ItemMultiPriceLst = -10 Then
                        .GridInfo(tmpR1).ItemMultiPriceLst = 0
                    End If
                    ' Only an index within the list is selected. Example: with 3 entries, a stored
                    ' index of 2 selects the third entry and copies its text into the price-name
                    ' cell. A stored index of 5 is skipped, and both cells keep their earlier
                    ' values.
                    If txtFindIDPostion.ListBox1.Items.Count > .GridInfo(tmpR1).ItemMultiPriceLst Then
                        txtFindIDPostion.ListBox1.SelectedIndex = .GridInfo(tmpR1).ItemMultiPriceLst
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMultiPriceLst).Value = .GridInfo(tmpR1).ItemMultiPriceLst
                        KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                End If


                ' For voucher type 5 loaded against an indent, the main-unit list price is
                ' replaced by C_MS.ItemCosting's result for the item, material centre, voucher
                ' date and the row's Qty. The net price is set to the same value.
                ' GridCellEditCalculate then recalculates the row as if the list price cell had
                ' been edited.
                If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(.GridInfo(tmpR1).ItemCode, .GridInfo(tmpR1).MatCentCode, .VchDate, KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
                    GridCellEditCalculate(GrdTag_ListPriceMU, tmpR1, True)
                End If


                ' Credit days go through Val, so "30 days" gives 30 and an empty value gives 0.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RefGrp).Value = .GridInfo(tmpR1).GrdTag_RefGrpName
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RefGrpCreditDays).Value = Val(.GridInfo(tmpR1).GrdTag_RefGrpCreditDays)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalAmt).Value = .GridInfo(tmpR1).NotionalAmt
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NotionalPer).Value = .GridInfo(tmpR1).NotionalPer
                ' The item serial number is kept in the grid.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemSrno).Value = .GridInfo(tmpR1).ItemSerialNo

                ' Each main-grid row has a tran2 temp row keyed by FormID and SrNo equal to the
                ' 0-based row index. The consumed grid uses SrNo offset by 1000, which keeps the
                ' two apart because this loop stops at row 999.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where srno = " & tmpR1 & " and  FormID = '" & FormID & "' ", 1)

                ' Inserts a bare tran2 row only when none exists, so the UPDATE statements below
                ' have a row to change. Reloading the voucher reuses rows that already exist.
                If rss_vchData2.RecordCount = 0 Then

                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES " ' FormID,SrNo 
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & tmpR1 & " )"

                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                End If
                ' Sets BSunOtherNature to 0 on every tran2 row of this form, not only the current
                ' SrNo. The statement runs again for each loaded row.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where " _
                 & " FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Stores the account post as a master code, converted from the name in the grid
                ' cell. PerUnitSelection, UnitSelection and FreeUnit are all set to the main unit
                ' code, whatever unit the row showed.
                tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & (C_MS.MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AccountPost).Value, 2, 0)) & " , AccPostName = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_AccountPost).Value, 2, 0) & ", SubUnit = " & .GridInfo(tmpR1).SubUnit & ", AltUnit = " & .GridInfo(tmpR1).AltUnit & ", MainUnit = " & .GridInfo(tmpR1).MainUnit & "" &
                ", PerUnitSelection = " & .GridInfo(tmpR1).MainUnit & ", UnitSelection = " & .GridInfo(tmpR1).MainUnit & ", FreeUnit = " & .GridInfo(tmpR1).MainUnit & ", MatCentCode = " & .GridInfo(tmpR1).MatCentCode & " where SrNo = " & tmpR1 & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' The cess account-post cell values are spliced into the SQL unquoted, so they
                ' must hold numeric codes for the statement to be valid.
                tmpQry_vchdata = "UPDATE tran2 SET AccPostTaxableNameCess = " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_CessAccPost).Value &
                " , AccPostTaxableNameACess = " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ACessAccPost).Value & "   where SrNo = " & tmpR1 & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Every row gets the same GlobalTmpNotionalCalOn value, read from shared state at
                ' this point.
                tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & tmpR1 & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Runs after the row's tran2 record is created and updated, and before the bin
                ' rows are rewritten.
                Update_GridValues(tmpR1, GrdTag_Qty, False, True, True, True)
                InsertModifyGridAddFeildChanges(tmpR1)

                ' Moving the current cell makes CurrentRow.Index equal the loop index. The bin
                ' statements below take the row through CurrentRow, not through tmpR1.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpR1).Cells(0)
                ' VchBinItem uses a 1-based GridSrNo, so main row 0 is GridSrNo 1. The consumed
                ' grid uses 1001 upward. Any earlier bin row for this serial is deleted first, so
                ' reloading the voucher leaves one row per grid row.
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)

                If txtMatCent2.Visible = False Then
                    ' Positional insert with no column list, so the VALUES order must match
                    ' VchBinItem's column order. The quantities are main, alternate and sub, each
                    ' plus its free quantity; example: MainQty 10 and FreeMU 2 store 12. NetAmt is
                    ' written into three columns. With txtMatCent2 hidden, both bin codes come
                    ' from the row's material centre default bin.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & .GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & .GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)) & "," & (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)) & "," & (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    ' With txtMatCent2 visible, the second bin code is the default bin of
                    ' vchData.Party rather than of the row's material centre. The first bin code
                    ' still comes from the row. Each quantity and amount cell must hold text that
                    ' CDbl can convert.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & .GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & .GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(.Party) & "," & (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)) & "," & (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)) & "," & (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If

            Next


            'For Below Code Copy & Paste code From UpdateGridLoadedRecord 
            '===================================================================================================1

            Dim prevRow As Integer
            Dim tmpLoop As Integer

            prevRow = 0
            tmpLoop = 0
            ' Second pass over the same loaded rows, run only after every row has its grid cells,
            ' tran2 row and bin row. It stops at the first zero ItemCode or after index 999.
            ' prevRow always equals tmpLoop here.
            Do
                prevRow = tmpLoop
                If .GridInfo(tmpLoop).ItemCode = 0 Then Exit Do
                ' Recalculates each row as if its main quantity had been edited. Row settings are
                ' then applied and the add-field changes recorded again for the row.
                GridEditCalculate(GrdTag_MainQty, prevRow, True)

                UpdateRowSetting(prevRow, GrdTag_ItmName, 0)

                InsertModifyGridAddFeildChanges(prevRow)
                tmpLoop = tmpLoop + 1
            Loop While tmpLoop <= 999
            '===================================================================================================1

            'For Below Code Copy & Paste code From UpdateGridLoadedRecord 
            '===================================================================================================2
            Dim tmpLoop2 As Integer
            tmpLoop2 = 0
            Do
                ' Stops at once when the loader left the bill sundry array unallocated. Otherwise
                ' it stops at the first zero BSCode, or after 100 rows, indexes 0 to 99.
                If IsNothing(.GridBSInfo) = True Then Exit Do
                If .GridBSInfo(tmpLoop2).BSCode = 0 Then Exit Do
                KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_BSName).Value = .GridBSInfo(tmpLoop2).BSundryName
                ' The account-post columns are formatted as currency with two decimals, the same
                ' treatment as the rate.
                KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_BSCalculateOn).Value = .GridBSInfo(tmpLoop2).Calculate
                KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(.GridBSInfo(tmpLoop2).Percentage, 2)

                KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_BSCalculateOn).Value = .GridBSInfo(tmpLoop2).Calculate
                KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_BSType).Value = .GridBSInfo(tmpLoop2).BSType

                KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(.GridBSInfo(tmpLoop2).Amount, ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(.GridBSInfo(tmpLoop2).AccountPost, 2)

                KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(.GridBSInfo(tmpLoop2).AccountPartyPost, 2)

                ' Shows how the sundry is fed: "%" for percentage, "/MU", "/AU" or "/SU" for an
                ' amount per main, alternate or sub quantity. Any other mode clears both the per
                ' cell and the rate cell, leaving only the amount.
                If .GridBSInfo(tmpLoop2).BSPerRs = BSFedAs_Percentage Then
                    KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_BSPerRs).Value = "%"
                ElseIf .GridBSInfo(tmpLoop2).BSPerRs = BSFedAs_PerMainQty Then
                    KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_BSPerRs).Value = "/MU"
                ElseIf .GridBSInfo(tmpLoop2).BSPerRs = BSFedAs_PerAltQty Then
                    KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_BSPerRs).Value = "/AU"
                ElseIf .GridBSInfo(tmpLoop2).BSPerRs = BSFedAs_PerSubQty Then
                    KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_BSPerRs).Value = "/SU"
                Else
                    KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_BSPerRs).Value = ""
                    KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_BSAtRate).Value = ""
                End If

                ' Copies the multi-currency amount, currency code and rate, and the adjustment
                ' value, for each sundry row as loaded.
                KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_BSAmount_MultiCurr).Value = .GridBSInfo(tmpLoop2).BS_MultiCurrency
                KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_BSAmount_CurrCode).Value = .GridBSInfo(tmpLoop2).BS_CurrCode
                KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_BSAmount_CurrRate).Value = .GridBSInfo(tmpLoop2).BS_CurrRate
                KpGridW2.Grid.Rows(tmpLoop2).Cells(GrdTag_AfterBSundryAdjustment).Value = .GridBSInfo(tmpLoop2).BS_Adjustment


                ' Marks rows of non-affective nature in the row header with the 1-based number and
                ' an asterisk. Example: index 2 shows "3 *".
                If .GridBSInfo(tmpLoop2).BS_NonAffectiveNature = 1 Then KpGridW2.Grid.Rows(tmpLoop2).HeaderCell.Value = (tmpLoop2 + 1) & " *".ToString()

                tmpLoop2 = tmpLoop2 + 1
            Loop While tmpLoop2 <= 99
            '===================================================================================================2


            'Check Inventry Grid if F4 then Call 
            CallCmdTaxF4click()

            ' The tax handling called just above runs after both the item and bill sundry grids
            ' are filled. The consumed grid is filled only when GridInfoConsumed is an allocated
            ' array.
            If IsArray(.GridInfoConsumed) = True Then

                ' Below is for Consumed Grid Part 


                Dim tmpAllGrid1 As Integer
                tmpAllGrid1 = 0
                ' Counts the leading consumed rows with a nonzero ItemCode. The count is the
                ' progress divisor used below, as for the main grid.
                For tmpcnt = 0 To 999

                    If .GridInfoConsumed(tmpcnt).ItemCode = 0 Then Exit For
                    'Counting
                    tmpAllGrid1 = tmpAllGrid1 + 1
                Next

                For tmpR2 = 0 To 999

                    If .GridInfoConsumed(tmpR2).ItemCode = 0 Then Exit For
                    'Counting              
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ItmName).Value = .GridInfoConsumed(tmpR2).ItemName
                    ' The picture boxes are pointed at the first consumed item's image, replacing
                    ' the path set from the main grid's first row.
                    If tmpR2 = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ItmName).Value & ".jpg"
                    If tmpR2 = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ItmName).Value & ".jpg"

                    KpBackScreen1.ProgBar.Visible = True
                    ' Same percent formula as the main grid, using the consumed row count.
                    ' Example: 2 rows gives 0 and then 50.
                    KpBackScreen1.ProgBar.Value = CInt((tmpR2 * 100) / tmpAllGrid1)
                    System.Windows.Forms.Application.DoEvents()
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ItemMasterAlias).Value = .GridInfoConsumed(tmpR2).ItemAliasName  ' Item Master Alias
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Alias).Value = .GridInfoConsumed(tmpR2).ItemAlias   ' Transaction Alias
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AccountPost).Value = .GridInfoConsumed(tmpR2).AccPostName_name   ' Account Post
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_PriceCategory).Value = .GridInfoConsumed(tmpR2).ItemPriceCategory  ' Price Category

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(.GridInfoConsumed(tmpR2).ItemCode)) ' Item Group
                    ' Consumed rows follow the same sign rule by voucher type for free quantities
                    ' as the main grid.
                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeQty).Value = .GridInfoConsumed(tmpR2).FreeMU * -1
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeMU).Value = .GridInfoConsumed(tmpR2).FreeMU * -1
                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeQty).Value = .GridInfoConsumed(tmpR2).FreeMU
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeMU).Value = .GridInfoConsumed(tmpR2).FreeMU
                    End If

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).ConFAU, ConfInventoryVij.AltQtyDecimal) ' Condition for Alt Unit
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).ConFSU, ConfInventoryVij.SubUnitDecimal)   ' Condition for Sub Unit
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ListPriceAllUnit).Value = .GridInfoConsumed(tmpR2).ListPriceAllUnit  ' List Rate
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_RatePerUnit).Value = .GridInfoConsumed(tmpR2).RatePerUnit 'Rate 
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_BCN).Value = .GridInfoConsumed(tmpR2).BCN  'Barcode NO
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Para1).Value = .GridInfoConsumed(tmpR2).Para1   'Para 
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Para2).Value = .GridInfoConsumed(tmpR2).Para2   'Para 
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Para3).Value = .GridInfoConsumed(tmpR2).Para3   'Para 
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Para4).Value = .GridInfoConsumed(tmpR2).Para4   'Para 
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Para5).Value = .GridInfoConsumed(tmpR2).Para5   'Para 

                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).FreeAU, ConfInventoryVij.QtyDecimal)
                    End If


                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).ConFSU, ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ConFTypeSU).Value = .GridInfoConsumed(tmpR2).ConFTypeSU

                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).FreeSU * -1, ConfInventoryVij.QtyDecimal)
                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).FreeSU, ConfInventoryVij.QtyDecimal)
                    End If


                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)  ' Converted Amt Widout Converted to Main Units
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MainQty).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).MainQty, ConfInventoryVij.QtyDecimal)   'Main Quantity

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AltQty).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).AltQty, ConfInventoryVij.AltQtyDecimal)  ' Alt Quantity
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SubQty).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).SubQty, ConfInventoryVij.SubUnitDecimal)   ' Sub Quantity
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Unit).Value = .GridInfoConsumed(tmpR2).GrdTag_UnitName   'Unit
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MainUnit).Value = .GridInfoConsumed(tmpR2).MainUnitName   'Main Unit
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AltUnit).Value = .GridInfoConsumed(tmpR2).AltUnitName 'Alt Unit
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SubUnit).Value = .GridInfoConsumed(tmpR2).SubUnitName 'Sub Unit
                    ' Only "Against Work Order" forces the unit cell to the main unit here. In
                    ' every other mode the unit comes from GrdTag_UnitName, so the Qty selection
                    ' below can pick the alternate or sub quantity.
                    If txtType2.TextBox1.Text = "Against Work Order" Then
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MainUnit).Value
                    End If
                    ' Qty takes the quantity of whichever unit matches the unit cell, tested in
                    ' the order main, alternate, sub. Free quantity follows the same sign rule by
                    ' voucher type.
                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        If KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MainUnit).Value Then
                            KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Qty).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).MainQty, ConfInventoryVij.QtyDecimal)
                        ElseIf KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AltUnit).Value Then
                            KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Qty).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).AltQty, ConfInventoryVij.AltQtyDecimal)
                        ElseIf KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SubUnit).Value Then
                            KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Qty).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).SubQty, ConfInventoryVij.SubUnitDecimal)
                        End If
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).FreeQty * -1, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeUnit).Value = .GridInfoConsumed(tmpR2).FreeUnitName
                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        If KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MainUnit).Value Then
                            KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Qty).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).MainQty, ConfInventoryVij.QtyDecimal)
                        ElseIf KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AltUnit).Value Then
                            KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Qty).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).AltQty, ConfInventoryVij.AltQtyDecimal)
                        ElseIf KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SubUnit).Value Then
                            KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Qty).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).SubQty, ConfInventoryVij.SubUnitDecimal)
                        End If
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).FreeQty, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeUnit).Value = .GridInfoConsumed(tmpR2).FreeUnitName

                    End If
                    If .GridInfoConsumed(tmpR2).ConFTypeAU = 0 Then KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MainUnit).Value
                    If .GridInfoConsumed(tmpR2).ConFTypeAU = 1 Then KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AltUnit).Value

                    If .GridInfoConsumed(tmpR2).ConFTypeSU = 0 Then KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AltUnit).Value
                    If .GridInfoConsumed(tmpR2).ConFTypeSU = 1 Then KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SubUnit).Value
                    If .GridInfoConsumed(tmpR2).ConFTypeSU = 2 Then KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MainUnit).Value
                    If .GridInfoConsumed(tmpR2).ConFTypeSU = 3 Then KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SubUnit).Value

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_DisStructure).Value = .GridInfoConsumed(tmpR2).ItemDisStrature     'Discount Structure

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MarkStructure).Value = .GridInfoConsumed(tmpR2).ItemMarkStrature

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MC).Value = .GridInfoConsumed(tmpR2).MatCentName

                    If IsArray(udtAddFieldMultiple_Details(tmpR2).Info) = True Then
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(tmpR2).Info(0).AddfldNumber1
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(tmpR2).Info(0).AddfldNumber2
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(tmpR2).Info(0).AddfldNumber3
                    End If

                    If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).FreeMU * -1, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).FreeAU * -1, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).FreeSU * -1, ConfInventoryVij.QtyDecimal)
                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).FreeMU, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).FreeAU, ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(.GridInfoConsumed(tmpR2).FreeSU, ConfInventoryVij.QtyDecimal)
                    End If


                    'Notes
                    'tmpUdtVchInfo's ItemDesc ItemDesc1 string change to array of Descriptions
                    tmpUdtVchInfo(tmpR2).AddFld = .GridInfoConsumed(tmpR2).AddFld
                    tmpUdtVchInfo(tmpR2).ItemDesc(0).DesciptionValue = .GridInfoConsumed(tmpR2).Desc1
                    tmpUdtVchInfo(tmpR2).ItemDesc(1).DesciptionValue = .GridInfoConsumed(tmpR2).Desc2
                    tmpUdtVchInfo(tmpR2).ItemDesc(2).DesciptionValue = .GridInfoConsumed(tmpR2).Desc3
                    tmpUdtVchInfo(tmpR2).ItemDesc(3).DesciptionValue = .GridInfoConsumed(tmpR2).Desc4
                    tmpUdtVchInfo(tmpR2).ItemDesc(4).DesciptionValue = .GridInfoConsumed(tmpR2).Desc5
                    tmpUdtVchInfo(tmpR2).ItemDesc(5).DesciptionValue = .GridInfoConsumed(tmpR2).Desc6
                    tmpUdtVchInfo(tmpR2).ItemDesc(6).DesciptionValue = .GridInfoConsumed(tmpR2).Desc7
                    tmpUdtVchInfo(tmpR2).ItemDesc(7).DesciptionValue = .GridInfoConsumed(tmpR2).Desc8
                    tmpUdtVchInfo(tmpR2).ItemDesc(8).DesciptionValue = .GridInfoConsumed(tmpR2).Desc9
                    tmpUdtVchInfo(tmpR2).ItemDesc(9).DesciptionValue = .GridInfoConsumed(tmpR2).Desc10

                    tmpUdtVchInfo(tmpR2).ItemDesc(10).DesciptionValue = .GridInfoConsumed(tmpR2).Desc11
                    tmpUdtVchInfo(tmpR2).ItemDesc(11).DesciptionValue = .GridInfoConsumed(tmpR2).Desc12
                    tmpUdtVchInfo(tmpR2).ItemDesc(12).DesciptionValue = .GridInfoConsumed(tmpR2).Desc13
                    tmpUdtVchInfo(tmpR2).ItemDesc(13).DesciptionValue = .GridInfoConsumed(tmpR2).Desc14
                    tmpUdtVchInfo(tmpR2).ItemDesc(14).DesciptionValue = .GridInfoConsumed(tmpR2).Desc15
                    tmpUdtVchInfo(tmpR2).ItemDesc(15).DesciptionValue = .GridInfoConsumed(tmpR2).Desc16
                    tmpUdtVchInfo(tmpR2).ItemDesc(16).DesciptionValue = .GridInfoConsumed(tmpR2).Desc17
                    tmpUdtVchInfo(tmpR2).ItemDesc(17).DesciptionValue = .GridInfoConsumed(tmpR2).Desc18
                    tmpUdtVchInfo(tmpR2).ItemDesc(18).DesciptionValue = .GridInfoConsumed(tmpR2).Desc19
                    tmpUdtVchInfo(tmpR2).ItemDesc(19).DesciptionValue = .GridInfoConsumed(tmpR2).Desc20

                    'Para 

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Para1).Value = .GridInfoConsumed(tmpR2).Para1   'Para 
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Para2).Value = .GridInfoConsumed(tmpR2).Para2   'Para 
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Para3).Value = .GridInfoConsumed(tmpR2).Para3   'Para 
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Para4).Value = .GridInfoConsumed(tmpR2).Para4   'Para 
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Para5).Value = .GridInfoConsumed(tmpR2).Para5   'Para 


                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace) ' NetAmt

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).IGSTPer, 2) ' IGSTPer
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).CGSTPer, 2) ' CGSTPer
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).SGSTPer, 2) ' SGSTPer

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).IGSTAmt, 2) ' IGSTAmt
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).CGSTAmt, 2) ' CGSTAmt
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).SGSTAmt, 2) ' SGSTAmt

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).ListPriceAU, 2)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).ListPriceSU, 2)
                    ' In the consumed grid the five discount rates are fixed at two decimals
                    ' rather than using the item discount decimal setting. The markup rates still
                    ' use that setting.
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Discount1, 2)  ' Discount 1 Price
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Discount2, 2)  ' Discount 2 Price
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Discount3, 2)  ' Discount 3 Price
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Discount4, 2)  ' Discount 4 Price
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Discount5, 2)  ' Discount 5 Price

                    ' Called with the consumed row index after its discount cells are written.
                    discountDecimalsetting(tmpR2)

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).DisAmt1, 2)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).DisAmt2, 2)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).DisAmt3, 2)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).DisAmt4, 2)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).DisAmt5, 2)

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Markamt1, 2)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Markamt2, 2)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Markamt3, 2)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Markamt4, 2)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).Markamt5, 2)

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).TotalDiscount, 2) 'Total Discount %
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).TotalMarkup, 2)  'Total Markup %


                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).IGSTAmt, 2)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).CGSTAmt, 2)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).SGSTAmt, 2)

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).ItemMRP, 2)  'Item MRP Rate

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_PerUnitSelection).Value = .GridInfoConsumed(tmpR2).PerUnitSelectionName ' Per Unit Selection
                    ' Three separate tests choose the rate from the list price of the unit named
                    ' in the per-unit selection. Here each result is formatted at two decimals,
                    ' not with the item price decimal setting.
                    If KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ListPriceMU).Value, 2)
                    End If
                    If KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ListPriceAU).Value, 2)
                    End If
                    If KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ListPriceSU).Value, 2)
                    End If


                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_TotalDis).Value = .GridInfoConsumed(tmpR2).TotalDiscount
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AfterDiscount).Value = .GridInfoConsumed(tmpR2).AfterDiscount
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_TotalMrk).Value = .GridInfoConsumed(tmpR2).TotalMarkup
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(.GridInfoConsumed(tmpR2).AmtBeforeTax, 2)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_TaxAmt).Value = .GridInfoConsumed(tmpR2).TaxAmt
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_HSNCode).Value = .GridInfoConsumed(tmpR2).HSNCode
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_TaxType).Value = .GridInfoConsumed(tmpR2).TaxType
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Saleman1).Value = .GridInfoConsumed(tmpR2).Saleman1
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Saleman2).Value = .GridInfoConsumed(tmpR2).Saleman2
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Saleman3).Value = .GridInfoConsumed(tmpR2).Saleman3
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SalemanMode1).Value = .GridInfoConsumed(tmpR2).SalemanMode1
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SalemanMode2).Value = .GridInfoConsumed(tmpR2).SalemanMode2
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SalemanMode3).Value = .GridInfoConsumed(tmpR2).SalemanMode3
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SalemanPer1).Value = .GridInfoConsumed(tmpR2).SalemanPer1
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SalemanPer2).Value = .GridInfoConsumed(tmpR2).SalemanPer2
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SalemanPer3).Value = .GridInfoConsumed(tmpR2).SalemanPer3
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SalemanAmt1).Value = .GridInfoConsumed(tmpR2).SalemanAmt1
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SalemanAmt2).Value = .GridInfoConsumed(tmpR2).SalemanAmt2
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SalemanAmt3).Value = .GridInfoConsumed(tmpR2).SalemanAmt3
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SalemanApplied1).Value = .GridInfoConsumed(tmpR2).SpcSalemanApplied1
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SalemanApplied2).Value = .GridInfoConsumed(tmpR2).SpcSalemanApplied2
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SalemanApplied3).Value = .GridInfoConsumed(tmpR2).SpcSalemanApplied3
                    ' Tax type labels for consumed rows use udtInventryGridDetails at the same
                    ' index as the main grid's row of that number, mapping 0 to 4 as in the main
                    ' grid.
                    If udtInventryGridDetails(tmpR2).TaxType = 0 Then KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_TaxType).Value = "Exempt"
                    If udtInventryGridDetails(tmpR2).TaxType = 1 Then KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_TaxType).Value = "Zero Rated"
                    If udtInventryGridDetails(tmpR2).TaxType = 2 Then KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_TaxType).Value = "Nil Rated"
                    If udtInventryGridDetails(tmpR2).TaxType = 3 Then KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_TaxType).Value = "Non GST"
                    If udtInventryGridDetails(tmpR2).TaxType = 4 Then KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_TaxType).Value = "Taxable"

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(tmpR2).AmtBeforTax_MultiCurr
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR2).IGSTAmt_MultiCurr
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR2).CessIGSTAmt_MultiCurr
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR2).ACessIGSTAmt_MultiCurr
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR2).CGSTAmt_MultiCurr
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(tmpR2).SGSTAmt_MultiCurr
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(tmpR2).TaxAmt_MultiCurr
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(tmpR2).NetAmt_MultiCurr
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(tmpR2).CurrencyCode
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(tmpR2).CurrencyRate

                    ' Discount/Markup on Row Not taken in PO Qty.

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_DiscountAccountName1).Value = .GridInfoConsumed(tmpR2).DiscountAccount1
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_DiscountAccountName2).Value = .GridInfoConsumed(tmpR2).DiscountAccount2
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_DiscountAccountName3).Value = .GridInfoConsumed(tmpR2).DiscountAccount3
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_DiscountAccountName4).Value = .GridInfoConsumed(tmpR2).DiscountAccount4
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_DiscountAccountName5).Value = .GridInfoConsumed(tmpR2).DiscountAccount5
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MarkupAccountName1).Value = .GridInfoConsumed(tmpR2).MarkupAccount1
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MarkupAccountName2).Value = .GridInfoConsumed(tmpR2).MarkupAccount2
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MarkupAccountName3).Value = .GridInfoConsumed(tmpR2).MarkupAccount3
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MarkupAccountName4).Value = .GridInfoConsumed(tmpR2).MarkupAccount4
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MarkupAccountName5).Value = .GridInfoConsumed(tmpR2).MarkupAccount5

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_DiscountAmt1).Value = .GridInfoConsumed(tmpR2).DiscountAmount1
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_DiscountAmt2).Value = .GridInfoConsumed(tmpR2).DiscountAmount2
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_DiscountAmt3).Value = .GridInfoConsumed(tmpR2).DiscountAmount3
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_DiscountAmt4).Value = .GridInfoConsumed(tmpR2).DiscountAmount4
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_DiscountAmt5).Value = .GridInfoConsumed(tmpR2).DiscountAmount5
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MarkupAmt1).Value = .GridInfoConsumed(tmpR2).MarkupAmount1
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MarkupAmt2).Value = .GridInfoConsumed(tmpR2).MarkupAmount2
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MarkupAmt3).Value = .GridInfoConsumed(tmpR2).MarkupAmount3
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MarkupAmt4).Value = .GridInfoConsumed(tmpR2).MarkupAmount4
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_MarkupAmt5).Value = .GridInfoConsumed(tmpR2).MarkupAmount5

                    'ItemOrginalTaxCategory_IGST & other(on 19.01.2018)

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_OrginalTaxCategory_IGST).Value = .GridInfoConsumed(tmpR2).ItemOrginalTaxCategory_IGST
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_OrginalTaxCategory_CGST).Value = .GridInfoConsumed(tmpR2).ItemOrginalTaxCategory_CGST
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_OrginalTaxCategory_SGST).Value = .GridInfoConsumed(tmpR2).ItemOrginalTaxCategory_SGST

                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AccPostTax_IGST).Value = .GridInfoConsumed(tmpR2).AccPostTax_IGST
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AccPostTax_CGST).Value = .GridInfoConsumed(tmpR2).AccPostTax_CGST
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AccPostTax_SGST).Value = .GridInfoConsumed(tmpR2).AccPostTax_SGST


                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = .GridInfoConsumed(tmpR2).ItemAfterBSundryAdjustment
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ItemMultiPriceLst).Value = .GridInfoConsumed(tmpR2).ItemMultiPriceLst

                    ' Price list selection for consumed rows is skipped for the same txtType2
                    ' modes as in the main grid.
                    If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                        ' Only the stored value -10 resets the consumed index to 0. Unlike the
                        ' main grid, a one-entry list does not force a reset. An index within the
                        ' list is then selected, and its name copied into the row.
                        If .GridInfoConsumed(tmpR2).ItemMultiPriceLst = -10 Then .GridInfoConsumed(tmpR2).ItemMultiPriceLst = 0
                        If txtFindIDPostion.ListBox1.Items.Count > .GridInfoConsumed(tmpR2).ItemMultiPriceLst Then
                            txtFindIDPostion.ListBox1.SelectedIndex = .GridInfoConsumed(tmpR2).ItemMultiPriceLst
                            KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ItemMultiPriceLst).Value = .GridInfoConsumed(tmpR2).ItemMultiPriceLst
                            KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                        End If
                    End If


                    ' Type 5 against an indent recosts consumed rows through C_MS.ItemCosting with
                    ' the row's Qty, and the net price takes the same value at two decimals. The
                    ' recalculation call is passed row 0 with False rather than the current
                    ' consumed row.
                    If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(.GridInfoConsumed(tmpR2).ItemCode, .GridInfoConsumed(tmpR2).MatCentCode, .VchDate, KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                        KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ListPriceMU).Value, 2)
                        GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                    End If

                    ' Credit days pass through Val, as in the main grid, so non-numeric text gives
                    ' 0.
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_RefGrp).Value = .GridInfoConsumed(tmpR2).GrdTag_RefGrpName
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_RefGrpCreditDays).Value = Val(.GridInfoConsumed(tmpR2).GrdTag_RefGrpCreditDays)
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_NotionalAmt).Value = .GridInfoConsumed(tmpR2).NotionalAmt
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_NotionalPer).Value = .GridInfoConsumed(tmpR2).NotionalPer
                    KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_ItemSrno).Value = .GridInfoConsumed(tmpR2).ItemSerialNo

                    ' Consumed rows use tran2 SrNo equal to the row index plus 1000. Example:
                    ' consumed row 0 is SrNo 1000, which main-grid rows 0 to 999 cannot reach.
                    rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where " _
                    & " FormID = '" & FormID & "' and  srno = " & tmpR2 + 1000 & "", 1)

                    If rss_vchData2.RecordCount = 0 Then

                        tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES " ' FormID,SrNo 
                        tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & tmpR2 + 1000 & " )"

                        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    End If
                    ' Resets BSunOtherNature on every tran2 row of the form again, for each
                    ' consumed row.
                    tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where " _
                    & " FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    ' Same account-post and unit settings as for main rows, with the
                    ' unit-selection fields all set to the main unit code. This UPDATE is keyed by
                    ' the offset SrNo.
                    tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & (C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AccountPost).Value, 2, 0)) & " , AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(tmpR2).Cells(GrdTag_AccountPost).Value, 2, 0) & ", SubUnit = " & .GridInfoConsumed(tmpR2).SubUnit & ", AltUnit = " & .GridInfoConsumed(tmpR2).AltUnit & ", MainUnit = " & .GridInfoConsumed(tmpR2).MainUnit & "" &
                       ", PerUnitSelection = " & .GridInfoConsumed(tmpR2).MainUnit & ", UnitSelection = " & .GridInfoConsumed(tmpR2).MainUnit & ", FreeUnit = " & .GridInfoConsumed(tmpR2).MainUnit & ", MatCentCode = " & .GridInfoConsumed(tmpR2).MatCentCode & " where SrNo = " & tmpR2 + 1000 & " and  FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & tmpR2 + 1000 & " and  FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    ' Consumed rows get the consumed row setting and the add-field handling, but
                    ' no per-row grid value update like the main loop's.
                    UpdateRowSetting_Consumed(tmpR2, GrdTag_ItmName, 0)
                    InsertModifyGridAddFeildChanges(tmpR2)

                    KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(tmpR2).Cells(0)
                    ' Bin rows for consumed items use GridSrNo equal to the row index plus 1001.
                    ' Example: consumed row 0 is 1001, just past main row 999's GridSrNo of 1000.
                    C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)

                    ' Same positional VchBinItem insert as for main rows, including the
                    ' txtMatCent2 choice between the material centre bin and the party bin for the
                    ' second code.
                    If txtMatCent2.Visible = False Then
                        C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & .GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & .GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)) & "," & (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)) & "," & (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                    Else
                        C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & .GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & .GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(.Party) & "," & (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)) & "," & (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)) & "," & (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                    End If
                Next
                '===================================================================================================1

                prevRow = 0
                ' Second pass over consumed rows. It stops when a row's item name cell holds no
                ' value, at the first zero ItemCode, or after index 999.
                Dim tmpLoop_Consumed As Integer
                tmpLoop_Consumed = 0
                Do
                    prevRow = tmpLoop_Consumed
                    If KpGridConsumed.Grid.Rows(tmpLoop_Consumed).Cells(GrdTag_ItmName).Value = Nothing Then Exit Do
                    If .GridInfoConsumed(tmpLoop_Consumed).ItemCode = 0 Then Exit Do

                    ' Each consumed row is recalculated as if its main quantity had been edited,
                    ' and its row setting is then applied.
                    GridEditCalculate_Consumed(GrdTag_MainQty, prevRow, True)

                    UpdateRowSetting_Consumed(prevRow, GrdTag_ItmName, 0)

                    tmpLoop_Consumed = tmpLoop_Consumed + 1
                Loop While tmpLoop_Consumed <= 999
                '===================================================================================================1

            End If

        End With

        ' Total labels use the same two sets of voucher types as the grid signs. Example: a stored
        ' lblQty of -12 shows as 12 for type 9 and as -12 for type 2. Any other type leaves
        ' lblQty, lblAllQty and lblAmt unchanged.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, ConfInventoryVij.QtyDecimal)
            ' With free quantity enabled, the label shows paid and free totals joined by a plus.
            ' Example: 12 and 2 give "12+2".
            If ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * -1, ConfInventoryVij.QtyDecimal)
            End If
            lblAllQty.Visible = False
            ' The alternate and sub-unit summary is shown only when the alternate unit is enabled.
            ' It gives "(AU: 5)" alone, or "(AU: 5 SU: 20)" when the sub unit is also enabled.
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * -1, ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)

        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            ' Types in this set show the stored totals with their sign unchanged, using the same
            ' label layout as the branch above.
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, ConfInventoryVij.QtyDecimal)
            If ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty, ConfInventoryVij.QtyDecimal)
            End If
            lblAllQty.Visible = False
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If ConfInventoryVij.AltUnit = True And ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty, ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)
        End If
        ' The net total first shows the stored value. The calls below recompute totals, so the
        ' final label text comes from the last UpdateFormTotalLabel call.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, ConfDefaultInfoVij.CurrencyDecimalPlace)
        ' The order is totals, GST, totals, bill sundries, GST, totals. Each GST and bill sundry
        ' pass is followed by a fresh total, so the labels reflect the last recalculation.
        UpdateFormTotalLabel(True)
        UpdateGSTTax(True)


        UpdateFormTotalLabel(True)
        recbillsun(0, 0)

        UpdateGSTTax(True)


        UpdateFormTotalLabel(True)

        ' Puts the current cell back on row 0 of both grids, setting the main grid last. Both
        ' grids must have at least one row for Rows(0) to exist.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(0).Cells(0)
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)

    End Sub

    ''' <summary>
    ''' Builds the text placed inside SQL IN (...) lists. Each comma-separated part is trimmed and
    ''' kept only if it parses as a 64-bit integer, and it is rewritten in invariant form. Example:
    ''' "12, 7,abc, -3" gives "12,7,-3".
    ''' </summary>
    Private Function NumericCodeList(ByVal codes As String) As String
        Dim parts As New System.Collections.Generic.List(Of String)
        Dim code As Long
        For Each part As String In Split(codes, ",")
            ' NumberStyles.Integer accepts surrounding spaces and a leading sign but no thousands
            ' separators or decimals. So "1,000" splits into "1" and "000", which become 1 and 0,
            ' and "2.5" is dropped. A value outside the Long range fails to parse and is skipped.
            If Long.TryParse(Trim(part), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, code) Then
                parts.Add(code.ToString(System.Globalization.CultureInfo.InvariantCulture))
            End If
        Next
        ' With no usable parts the result is NULL, so "vchcode in (NULL)" matches nothing instead
        ' of producing an empty, invalid list.
        If parts.Count = 0 Then Return "NULL"
        Return String.Join(",", parts)
    End Function


#End Region


#End Region

End Class
