' Fills the voucher form from the vouchers whose codes are passed in. LoadPendingVchData_Others
' picks a loader by vchData.RectypeAdjustID and the pending flags. When a flag is off, it first
' collects the VchItemRef references whose main quantity has not netted to zero. The result is
' copied into vchData and written row by row into KpGridW1, tran2, VchBinItem and the bill sundry
' grid, then each row is recalculated. Consumed lines take the same path into KpGridConsumed with
' serials offset by 1000, and total, GST and bill sundry refreshes close the load. ToVchCodeList
' keeps only whole numbers from the code list placed in SQL.
Imports GALRAZO.MasterStuctures
Imports GALRAZO.CommonFunctions
Imports GALRAZO.ConfInventoryVij
Imports ADODB
Imports System.Math
Imports GALRAZO.ConfDefaultInfoVij
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes a comma-separated list of voucher codes and, through ByRef, hands back PendingRefCode
    ''' whenever one of the query branches rebuilds it; PendingItemSrno and ParaSrno pass unchanged
    ''' to the loader. Each If block below assigns VchGridInfo only for its own RectypeAdjustID, so
    ''' the last matching assignment is the one used, and codes outside the handled set leave it at
    ''' its default. The method reads form state such as vchData, InventryVchtype, ModVchCode,
    ''' FormID and txtType2. It expects both grids to already hold a row for every index it fills,
    ''' since no rows are added here.
    ''' </summary>
    Private Sub LoadPendingVchData_Others(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")
        Dim VchArr() As String = Split(PendingVchCode, ",")
        Dim PendingItemsSl() As String = Split(PendingItemSrno, ",")
        ' VchGridInfo receives the header, the item lines and the bill sundries from whichever
        ' loader runs, and everything copied into vchData below comes from it.
        Dim VchGridInfo As GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails, VchGridInfoConsumed As GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails
        Dim I As Integer, J As Integer, K As Integer, X As Integer, X1 As Integer
        Dim rst As New ADODB.Recordset, Y As Integer
        rst.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim rqy As String
        ' Built once and reused by every query branch below. The incoming codes are reduced to
        ' plain integers joined by commas, so the IN lists hold only numbers; for example "12,
        ' 7,x" becomes "12,7".
        Dim VchCodeList As String = ToVchCodeList(PendingVchCode)
        ' Not binds more loosely than =, so this reads Not (EnablePendingPurchQuotation = True):
        ' the query path runs when the setting is off, and the ElseIf branches below cover the
        ' setting on. And is used rather than AndAlso, so both sides are evaluated.
        If vchData.RectypeAdjustID = 16 And Not GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = True Then
            ' The inner level groups VchItemRef rows by refcode, v6 and itemsrno and sums MainQty,
            ' AltQty and SubQty. Through scalar subqueries it takes, from the refcode's method = 1
            ' row, the amount/MainQty price, vchcode, ItemSrno and ParaItemSrno, so each refcode
            ' needs a single method = 1 row. The outer level re-sums per refcode, v6 and those
            ' values, and keeps only rows whose summed main quantity is not zero. Rows of 10 and
            ' -10 net to 0 and the refcode is left out; 10 and -4 give 6 and it stays.
            rqy = "select * from " & _
               "(select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( " & _
               "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    " & _
                "refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where  " & _
                "  refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno " & _
                "from VchItemRef as v  where    refcode in ( select refcode from vchitemref where    vchcode in (" & VchCodeList & ")) " & _
   "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno     ) as v where mqty<>0  order by tmpVchode,tmpItemsrono,tmpSrno"

            ' Only refcode is read from the result. The price, voucher and serial columns serve
            ' the grouping and the ordering by source voucher, item serial and para serial, which
            ' fixes the order of codes in PendingRefCode.
            rst = C_EQ.RunSqlQueryReturn(rqy, 1)
            ' PendingRefCode is rebuilt from scratch, discarding whatever the caller passed, and
            ' seeded with -11 so the list is never empty even when the query returns no rows. With
            ' refcodes 501 and 502 it ends as "-11,501,502".
            PendingRefCode = "-11"

            ' Appends each refcode after a comma in recordset order. A refcode can appear more
            ' than once, one entry per distinct v6, because the outer query groups by refcode
            ' together with v6 rather than by refcode alone.
            While rst.EOF <> True
                PendingRefCode = PendingRefCode & "," & rst.Fields("refcode").Value
                rst.MoveNext()
            End While
            ' The loader receives the rebuilt PendingRefCode. The voucher code string goes in as
            ' passed by the caller, not as the cleaned VchCodeList.
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 16 And GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = True Then
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 17 And GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = True Then
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        End If

        ' Same query path for RectypeAdjustID 21, except that the outer rows are limited to
        ' rectype 21 and method = 1. Only those rows are summed, while the set of refcodes still
        ' comes from every row of the listed vouchers.
        If vchData.RectypeAdjustID = 21 And Not GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = True Then
            rqy = "select * from " & _
              "(select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( " & _
              "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    " & _
               "refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where  " & _
               "  refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno " & _
               "from VchItemRef as v  where rectype = " & 21 & " and   method = 1 and refcode in ( select refcode from vchitemref where    vchcode in (" & VchCodeList & ")) " & _
  "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as v1 where mqty<>0 order by tmpVchode,tmpItemsrono,tmpSrno"


            ' Same recordset walk as the quotation branch. The codes follow the ordering by source
            ' voucher, item serial and para serial, and the list again starts from the -11 seed.
            rst = C_EQ.RunSqlQueryReturn(rqy, 1)
            PendingRefCode = "-11"

            While rst.EOF <> True
                PendingRefCode = PendingRefCode & "," & rst.Fields("refcode").Value
                rst.MoveNext()
            End While
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 16 And GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = True Then
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        End If
        ' RectypeAdjustID 29 goes to LoadPendingSaleInvVch_ref_TrackFinishGoods_DLL, which takes
        ' no FormID, and never runs a pending-reference query, so PendingRefCode passes through as
        ' given.
        If vchData.RectypeAdjustID = 29 Then
            VchGridInfo = LoadPendingSaleInvVch_ref_TrackFinishGoods_DLL(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno)
        End If
        ' Sale challan branch for RectypeAdjustID 8, gated by EnablePendingSaleChallan rather than
        ' a quotation setting. Its query has no rectype or method filter, so every row sharing a
        ' refcode with the listed vouchers is netted.
        If vchData.RectypeAdjustID = 8 And Not GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.EnablePendingSaleChallan = True Then

            rqy = "select * from " & _
                "(select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( " & _
                "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    " & _
                 "refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where  " & _
                 "  refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno " & _
                 "from VchItemRef as v  where   refcode in ( select refcode from vchitemref where    vchcode in (" & VchCodeList & ")) " & _
    "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno     order by tmpVchode,tmpItemsrono,tmpSrno ) where mqty<>0"

            rst = C_EQ.RunSqlQueryReturn(rqy, 1)
            PendingRefCode = "-11"

            While rst.EOF <> True
                PendingRefCode = PendingRefCode & "," & rst.Fields("refcode").Value
                rst.MoveNext()
            End While
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 8 And GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.EnablePendingSaleChallan = True Then
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        End If

        ' RectypeAdjustID 1 is gated by EnablePendingSaleQuotation. With the setting off, the
        ' unfiltered query nets all rows per refcode; with it on, the loader gets the caller's
        ' PendingRefCode.
        If vchData.RectypeAdjustID = 1 And Not GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnablePendingSaleQuotation = True Then
            rqy = "select * from " & _
               "(select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( " & _
               "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    " & _
                 "refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where  " & _
                  "  refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno " & _
                "from VchItemRef as v  where   refcode in ( select refcode from vchitemref where vchcode in (" & VchCodeList & ")) " & _
                  "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as m where mqty<>0 order by tmpVchode,tmpItemsrono,tmpSrno"

            rst = C_EQ.RunSqlQueryReturn(rqy, 1)
            PendingRefCode = "-11"

            While rst.EOF <> True
                PendingRefCode = PendingRefCode & "," & rst.Fields("refcode").Value
                rst.MoveNext()
            End While
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 1 And GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnablePendingSaleQuotation = True Then
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        End If
        ' Purchase order branch for RectypeAdjustID 18. Here the rectype = 18 and method <> 3
        ' filter sits in the subquery that picks refcodes, so it narrows which refcodes qualify,
        ' while the outer sums still include every row of those refcodes.
        If Not GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePendingPurchOrder = True And vchData.RectypeAdjustID = 18 Then

            rqy = "select * from " & _
                  "(select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( " & _
                  "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    " & _
                "refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where  " & _
                 " refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where   refcode =v.refcode and method = 1 ) as tmpSrno " & _
                  "from VchItemRef as v  where    refcode in ( select refcode from vchitemref where rectype = " & 18 & " and   method <> 3 and vchcode in (" & VchCodeList & ")) " & _
    "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno     ) as v where mqty<>0  order by tmpVchode,tmpItemsrono,tmpSrno "

            rst = C_EQ.RunSqlQueryReturn(rqy, 1)
            PendingRefCode = "-11"

            While rst.EOF <> True
                PendingRefCode = PendingRefCode & "," & rst.Fields("refcode").Value
                rst.MoveNext()
            End While
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePendingPurchOrder = True And vchData.RectypeAdjustID = 18 Then
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        End If
        ' Sale order, RectypeAdjustID 3, splits on vchData.Rectype. For Rectype 34, all rows of
        ' each refcode are netted with no filter; otherwise the next branch limits the summed rows
        ' to rectype 3 and method <> 3. The checks run in order, and the next condition would also
        ' match Rectype 34, so this case must stay first.
        If Not GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = True And vchData.RectypeAdjustID = 3 And vchData.Rectype = 34 Then

            rqy = "select * from " & _
                           "(select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( " & _
                           "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    " & _
                     "refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where  " & _
                     "  refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno " & _
                     "from VchItemRef as v  where      refcode in ( select refcode from vchitemref where    vchcode in (" & VchCodeList & ")) " & _
       "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty<>0 order by tmpVchode,tmpItemsrono,tmpSrno"

            rst = C_EQ.RunSqlQueryReturn(rqy, 1)
            PendingRefCode = "-11"

            While rst.EOF <> True
                PendingRefCode = PendingRefCode & "," & rst.Fields("refcode").Value
                rst.MoveNext()
            End While
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf Not GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = True And vchData.RectypeAdjustID = 3 Then
            ' Unlike the purchase order branch, the filter here applies to the outer rows, so
            ' method 3 rows are left out of the sums. Take two rectype 3 rows of 8 and -8 plus a
            ' method 3 row of 2: the method 3 row is ignored, 8 and -8 sum to 0, and the refcode
            ' is dropped.
            rqy = "select * from " & _
                          "(select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( " & _
                          "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    " & _
                    "refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where  " & _
                    "  refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno " & _
                    "from VchItemRef as v  where  rectype = " & 3 & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & VchCodeList & ")) " & _
      "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty<>0 order by tmpVchode,tmpItemsrono,tmpSrno"


            rst = C_EQ.RunSqlQueryReturn(rqy, 1)
            PendingRefCode = "-11"

            While rst.EOF <> True
                PendingRefCode = PendingRefCode & "," & rst.Fields("refcode").Value
                rst.MoveNext()
            End While
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 38 Or vchData.RectypeAdjustID = 37 Then
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 39 Then
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = True And vchData.RectypeAdjustID = 3 Then
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        End If

        ' Purchase challan branch for RectypeAdjustID 25. Rectype = 25 filters the outer rows, so
        ' only those rows are summed, while the refcode set comes from every row of the listed
        ' vouchers.
        If Not GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.EnablePendingPurchChallan = True And vchData.RectypeAdjustID = 25 Then

            rqy = "select * from " & _
            "(select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( " & _
            "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where   " & _
            "refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where   " & _
            "  refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where     refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where    " & _
            " rectype = " & 25 & " and refcode in ( select refcode from vchitemref where     vchcode in (" & VchCodeList & ")) " & _
  "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty<>0 order by tmpVchode,tmpItemsrono,tmpSrno"

            rst = C_EQ.RunSqlQueryReturn(rqy, 1)
            PendingRefCode = "-11"

            While rst.EOF <> True
                PendingRefCode = PendingRefCode & "," & rst.Fields("refcode").Value
                rst.MoveNext()
            End While
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf GlobalConstant.ConfInventoryVij.udtInvPurchaseChalanDet.EnablePendingPurchChallan = True And vchData.RectypeAdjustID = 25 Then
            VchGridInfo = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        End If

        ' Copies the loaded line and bill sundry arrays into vchData. Every later loop reads
        ' vchData.GridInfo, GridBSInfo and GridInfoConsumed, never VchGridInfo itself.
        vchData.GridInfo = VchGridInfo.GridInfo
        vchData.GridInfoConsumed = VchGridInfoConsumed.GridInfoConsumed
        vchData.GridBSInfo = VchGridInfo.GridBSInfo
        ' The salesman block is filled from the form's udtVchSalemanDetail, not from the loaded
        ' voucher, so the salesmen already set on the form are kept.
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

        ' Sale type and material centre come from the loaded header. Codes are shown as names
        ' through MasterCode2Name, and STypes is reloaded for the new sale type before any row is
        ' filled.
        vchData.SalePurType = VchGridInfo.SalePurType
        ' txtSaleType shows the name for the loaded code. txtMatCent shows the header material
        ' centre, while each line's own centre comes later from its MatCentName.
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
        vchData.MatCent = VchGridInfo.MatCent
        txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(VchGridInfo.MatCent)

        ' Billing details are copied field by field from the loaded header. The GST report block
        ' below reads them back from vchData, so it must stay after this one.
        vchData.udtBillingDetail.AadharNo = VchGridInfo.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = VchGridInfo.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = VchGridInfo.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = VchGridInfo.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = VchGridInfo.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = VchGridInfo.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = VchGridInfo.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = VchGridInfo.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = VchGridInfo.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = VchGridInfo.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = VchGridInfo.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = VchGridInfo.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = VchGridInfo.udtBillingDetail.TypeDealer


        ' Mirrors the same thirteen billing fields into udtVchGSTReportDetail, so both structures
        ' carry the loaded party details.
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


        ' Counts the filled rows into J, stopping at the first row whose ItemCode is Nothing, with
        ' a cap of 1000. J serves only as the progress bar divisor. It is at least K + 1 whenever
        ' the division runs, because the fill loop stops at the same empty row.
        For I = 0 To 999
            If vchData.GridInfo(I).ItemCode = Nothing Then
                Exit For
            End If
            J = J + 1

        Next I
        ' Main fill loop over the same rows. Rows(K) must already exist in KpGridW1 for every
        ' filled index, since no rows are added here.
        For K = 0 To 999

            If vchData.GridInfo(K).ItemCode = Nothing Then
                Exit For
            End If

            ' The item name cell is written first because the image paths below read it back from
            ' the cell.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_ItmName).Value = vchData.GridInfo(K).ItemName
            ' Only the first row sets the preview images, and only on enabled picture boxes. The
            ' path is the image folder, a backslash, the item name and .jpg, so item Bolt under
            ' folder Img gives Img\Bolt.jpg.
            If K = 0 And ItemImage.Enabled = True Then
                ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(K).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            If K = 0 And PictureBox1.Enabled = True Then
                PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(K).Cells(GrdTag_ItmName).Value & ".jpg"
            End If
            KpBackScreen1.ProgBar.Visible = True
            ' K * 100 / J is a Double that is rounded when assigned to the bar. With J = 3 rows, K
            ' = 2 gives 66.67 and shows 67. Because K starts at 0, the last row shows less than
            ' 100.
            KpBackScreen1.ProgBar.Value = K * 100 / J
            ' DoEvents lets the bar repaint, and it also processes pending window messages, so
            ' user input can run event handlers while the grid is only partly filled.
            System.Windows.Forms.Application.DoEvents()

            KpGridW1.Grid.Rows(K).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(K).ItemAliasName
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Alias).Value = vchData.GridInfo(K).ItemAlias
            KpGridW1.Grid.Rows(K).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(K).AccPostName_name
            KpGridW1.Grid.Rows(K).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(K).ItemPriceCategory
            ' The item group shown is the name of the item's parent group: the item code is mapped
            ' to its parent group code, which is then mapped to a name.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(K).ItemCode))
            ' Two fixed sets of InventryVchtype decide the sign of free quantities. Types 9, 11,
            ' 12, 40, 41, 5, 31, 26 and 10 show them negated; types 2, 32, 8, 6, 4, 39, 13, 27 and
            ' 3 show them as stored; any other type leaves the cells unchanged. Some codes are
            ' listed twice without changing the set. FreeMU -3 shows as 3 for type 9 and as -3 for
            ' type 2.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or _
                InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                ' Both cells take the raw FreeMU here. For the listed types, FreeQty is replaced
                ' further down by the formatted FreeQty, and FreeMU by the formatted FreeMU.
                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(K).FreeMU * -1
                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(K).FreeMU * -1
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(K).FreeMU
                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(K).FreeMU
            End If
            ' Conversion factors use the alt and sub unit decimal settings. ConFSU is written
            ' again, with the same value, after the free alt quantity.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(K).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(K).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' ListPriceAllUnit and RatePerUnit are stored as loaded. RatePerUnit can be replaced
            ' further down once the pricing unit is matched.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(K).ListPriceAllUnit
            KpGridW1.Grid.Rows(K).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(K).RatePerUnit
            KpGridW1.Grid.Rows(K).Cells(GrdTag_BCN).Value = vchData.GridInfo(K).BCN
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Para1).Value = vchData.GridInfo(K).Para1
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Para2).Value = vchData.GridInfo(K).Para2
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Para3).Value = vchData.GridInfo(K).Para3
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Para4).Value = vchData.GridInfo(K).Para4
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Para5).Value = vchData.GridInfo(K).Para5

            ' The free alt quantity is formatted with QtyDecimal, the main quantity setting, not
            ' AltQtyDecimal. It follows the same sign rule as the free main quantity.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or _
                InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(K).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(K).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)

            End If
            KpGridW1.Grid.Rows(K).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(K).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' ConFTypeSU first holds the raw number. The unit-label block below replaces it with a
            ' unit pair for 0 to 3, so any other value stays as the number.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(K).ConFTypeSU
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or _
                InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(K).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(K).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)

            End If
            ' List and net prices use ItemPriceDecimal. Quantities use the decimal setting of
            ' their own unit: QtyDecimal, AltQtyDecimal or SubUnitDecimal.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(K).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(K).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(K).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(K).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(K).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' The Unit cell first takes the loaded unit name and is then set to the main unit
            ' name. In the tests that follow, the main-unit branch therefore matches, and Qty
            ' shows MainQty with QtyDecimal.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Unit).Value = vchData.GridInfo(K).GrdTag_UnitName
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(K).MainUnitName
            KpGridW1.Grid.Rows(K).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(K).AltUnitName
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(K).SubUnitName
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(K).Cells(GrdTag_MainUnit).Value
            ' For the negated type set, the free quantity sign flips as well, so FreeQty -2
            ' displays as 2. The free unit name is copied as loaded.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or _
                InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridW1.Grid.Rows(K).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(K).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(K).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(K).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(K).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(K).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(K).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(K).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(K).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(K).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(K).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(K).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(K).FreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(K).FreeUnitName

            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                If KpGridW1.Grid.Rows(K).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(K).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(K).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(K).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(K).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(K).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(K).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(K).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(K).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(K).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(K).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(K).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(K).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(K).FreeUnitName

            End If
            ' Builds the alt conversion label from the unit cells: 0 gives alt/main and 1 gives
            ' main/alt. Alt unit Box and main unit Pcs with type 0 show Box/Pcs. Other values
            ' leave the cell as it was.
            If vchData.GridInfo(K).ConFTypeAU = 0 Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(K).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(K).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfo(K).ConFTypeAU = 1 Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(K).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(K).Cells(GrdTag_AltUnit).Value
            End If
            ' Builds the sub conversion label: 0 gives sub/alt, 1 alt/sub, 2 sub/main and 3
            ' main/sub. These read the unit cells filled above, so this block must follow them.
            If vchData.GridInfo(K).ConFTypeSU = 0 Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(K).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(K).Cells(GrdTag_AltUnit).Value
            End If
            If vchData.GridInfo(K).ConFTypeSU = 1 Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(K).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(K).Cells(GrdTag_SubUnit).Value
            End If
            If vchData.GridInfo(K).ConFTypeSU = 2 Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(K).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(K).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfo(K).ConFTypeSU = 3 Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(K).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(K).Cells(GrdTag_SubUnit).Value

            End If

            ' Discount and markup structures and the line's material centre name are copied as
            ' loaded. The tran2 update further down writes the line's MatCentCode, not this name.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(K).ItemDisStrature
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(K).ItemMarkStrature
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MC).Value = vchData.GridInfo(K).MatCentName
            ' Additional field values come from the form's udtAddFieldMultiple_Details at the same
            ' row index, first Info entry only, and are skipped when Info is not an array. The
            ' array is indexed by row, so it needs an entry for every row filled.
            If IsArray(udtAddFieldMultiple_Details(K).Info) Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(K).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(K).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(K).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(K).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(K).Info(0).AddfldNumber3
            End If
            ' Free quantities are written a final time, formatted and signed by the same type
            ' sets. These values overwrite both the raw and the earlier formatted free cells.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or _
                InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(K).FreeMU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(K).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(K).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(K).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(K).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(K).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(K).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)

            End If

' Copies the additional field set and the twenty descriptions into tmpUdtVchInfo at the row index.
' Desc1 goes to ItemDesc(0) and Desc20 to ItemDesc(19), so ItemDesc needs 20 slots.
Retry:      tmpUdtVchInfo(K).AddFld = vchData.GridInfo(K).AddFld
            tmpUdtVchInfo(K).ItemDesc(0).DesciptionValue = vchData.GridInfo(K).Desc1
            tmpUdtVchInfo(K).ItemDesc(1).DesciptionValue = vchData.GridInfo(K).Desc2
            tmpUdtVchInfo(K).ItemDesc(2).DesciptionValue = vchData.GridInfo(K).Desc3
            tmpUdtVchInfo(K).ItemDesc(3).DesciptionValue = vchData.GridInfo(K).Desc4
            tmpUdtVchInfo(K).ItemDesc(4).DesciptionValue = vchData.GridInfo(K).Desc5
            tmpUdtVchInfo(K).ItemDesc(5).DesciptionValue = vchData.GridInfo(K).Desc6
            tmpUdtVchInfo(K).ItemDesc(6).DesciptionValue = vchData.GridInfo(K).Desc7
            tmpUdtVchInfo(K).ItemDesc(7).DesciptionValue = vchData.GridInfo(K).Desc8
            tmpUdtVchInfo(K).ItemDesc(8).DesciptionValue = vchData.GridInfo(K).Desc9
            tmpUdtVchInfo(K).ItemDesc(9).DesciptionValue = vchData.GridInfo(K).Desc10
            tmpUdtVchInfo(K).ItemDesc(10).DesciptionValue = vchData.GridInfo(K).Desc11
            tmpUdtVchInfo(K).ItemDesc(11).DesciptionValue = vchData.GridInfo(K).Desc12
            tmpUdtVchInfo(K).ItemDesc(12).DesciptionValue = vchData.GridInfo(K).Desc13
            tmpUdtVchInfo(K).ItemDesc(13).DesciptionValue = vchData.GridInfo(K).Desc14
            tmpUdtVchInfo(K).ItemDesc(14).DesciptionValue = vchData.GridInfo(K).Desc15
            tmpUdtVchInfo(K).ItemDesc(15).DesciptionValue = vchData.GridInfo(K).Desc16
            tmpUdtVchInfo(K).ItemDesc(16).DesciptionValue = vchData.GridInfo(K).Desc17
            tmpUdtVchInfo(K).ItemDesc(17).DesciptionValue = vchData.GridInfo(K).Desc18
            tmpUdtVchInfo(K).ItemDesc(18).DesciptionValue = vchData.GridInfo(K).Desc19
            tmpUdtVchInfo(K).ItemDesc(19).DesciptionValue = vchData.GridInfo(K).Desc20
            ' Para1 to Para5 are written again with the same values they received earlier in this
            ' row.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Para1).Value = vchData.GridInfo(K).Para1
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Para2).Value = vchData.GridInfo(K).Para2
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Para3).Value = vchData.GridInfo(K).Para3
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Para4).Value = vchData.GridInfo(K).Para4
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Para5).Value = vchData.GridInfo(K).Para5
            ' NetAmt uses the currency decimal setting. The GST percentages, GST amounts and
            ' alt/sub list prices use KPCurrencyFormat's default decimals.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(K).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(K).IGSTPer)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(K).CGSTPer)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(K).SGSTPer)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(K).IGSTAmt)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(K).CGSTAmt)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(K).SGSTAmt)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(K).ListPriceAU)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(K).ListPriceSU)
            ' Discounts use ItemDiscountPriceDecimal. discountDecimalsetting is called with the
            ' row index once all five discount cells hold their loaded values, and before the
            ' markups are written.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(K).Discount1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(K).Discount2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(K).Discount3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(K).Discount4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(K).Discount5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            discountDecimalsetting(K)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(K).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(K).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(K).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(K).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(K).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(K).DisAmt1)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(K).DisAmt2)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(K).DisAmt3)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(K).DisAmt4)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(K).DisAmt5)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(K).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(K).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(K).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(K).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(K).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(K).Markamt1)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(K).Markamt2)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(K).Markamt3)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(K).Markamt4)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(K).Markamt5)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(K).TotalDiscount)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(K).TotalMarkup)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(K).IGSTAmt)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(K).CGSTAmt)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(K).SGSTAmt)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(K).ItemMRP)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(K).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            KpGridW1.Grid.Rows(K).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(K).PerUnitSelectionName
            If KpGridW1.Grid.Rows(K).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(K).Cells(GrdTag_MainUnit).Value Then
                ' The rate per unit is the list price of whichever unit is chosen as the pricing
                ' unit, formatted with the item price decimals. If the chosen unit
                ' matches none of the three, the RatePerUnit value set earlier from the loaded
                ' data stays.
                KpGridW1.Grid.Rows(K).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(K).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(K).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(K).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(K).Cells(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(K).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(K).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(K).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            KpGridW1.Grid.Rows(K).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(K).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(K).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(K).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' The formatted total discount and markup written above are replaced here by the raw
            ' TotalDiscount and TotalMarkup values. AfterDiscount and TaxAmt are also stored
            ' unformatted.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(K).TotalDiscount
            KpGridW1.Grid.Rows(K).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(K).AfterDiscount
            KpGridW1.Grid.Rows(K).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(K).TotalMarkup
            KpGridW1.Grid.Rows(K).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(K).AmtBeforeTax)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(K).TaxAmt
            ' HSN code and tax type are copied as loaded. The tax type text is replaced right
            ' after whenever the form's array holds a known code.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(K).HSNCode
            KpGridW1.Grid.Rows(K).Cells(GrdTag_TaxType).Value = vchData.GridInfo(K).TaxType
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(K).Saleman1
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(K).Saleman2
            KpGridW1.Grid.Rows(K).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(K).Saleman3
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(K).SalemanMode1
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(K).SalemanMode2
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(K).SalemanMode3
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(K).SalemanPer1
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(K).SalemanPer2
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(K).SalemanPer3
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(K).SalemanAmt1
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(K).SalemanAmt2
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(K).SalemanAmt3
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(K).SpcSalemanApplied1
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(K).SpcSalemanApplied2
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(K).SpcSalemanApplied3
            ' The tax type text is decided by the form's udtInventryGridDetails at this index, not
            ' by vchData: 0 is Exempt, 1 Zero Rated, 2 Nil Rated, 3 Non GST and 4 Taxable. Any
            ' other value keeps the TaxType copied from the loaded line.
            If udtInventryGridDetails(K).TaxType = 0 Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf udtInventryGridDetails(K).TaxType = 1 Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf udtInventryGridDetails(K).TaxType = 2 Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf udtInventryGridDetails(K).TaxType = 3 Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf udtInventryGridDetails(K).TaxType = 4 Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_TaxType).Value = "Taxable"
            End If
            ' Multi-currency amounts, currency code and rate also come from
            ' udtInventryGridDetails, so they show the form's array at the same index rather than
            ' the loaded line.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(K).AmtBeforTax_MultiCurr
            KpGridW1.Grid.Rows(K).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(K).IGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(K).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(K).CessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(K).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(K).ACessIGSTAmt_MultiCurr

            KpGridW1.Grid.Rows(K).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(K).CGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(K).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(K).SGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(K).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(K).TaxAmt_MultiCurr
            KpGridW1.Grid.Rows(K).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(K).NetAmt_MultiCurr
            KpGridW1.Grid.Rows(K).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(K).CurrencyCode
            KpGridW1.Grid.Rows(K).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(K).CurrencyRate
            ' Discount and markup account names and amounts are copied from the loaded line
            ' unformatted.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(K).DiscountAccount1
            KpGridW1.Grid.Rows(K).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(K).DiscountAccount2
            KpGridW1.Grid.Rows(K).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(K).DiscountAccount3
            KpGridW1.Grid.Rows(K).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(K).DiscountAccount4
            KpGridW1.Grid.Rows(K).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(K).DiscountAccount5
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(K).MarkupAccount1
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(K).MarkupAccount2
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(K).MarkupAccount3
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(K).MarkupAccount4
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(K).MarkupAccount5
            KpGridW1.Grid.Rows(K).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(K).DiscountAmount1
            KpGridW1.Grid.Rows(K).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(K).DiscountAmount2
            KpGridW1.Grid.Rows(K).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(K).DiscountAmount3
            KpGridW1.Grid.Rows(K).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(K).DiscountAmount4
            KpGridW1.Grid.Rows(K).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(K).DiscountAmount5
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(K).MarkupAmount1
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(K).MarkupAmount2
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(K).MarkupAmount3
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(K).MarkupAmount4
            KpGridW1.Grid.Rows(K).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(K).MarkupAmount5
            KpGridW1.Grid.Rows(K).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(K).ItemOrginalTaxCategory_IGST
            KpGridW1.Grid.Rows(K).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(K).ItemOrginalTaxCategory_CGST

            KpGridW1.Grid.Rows(K).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(K).ItemOrginalTaxCategory_SGST
            KpGridW1.Grid.Rows(K).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(K).AccPostTax_IGST
            KpGridW1.Grid.Rows(K).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(K).AccPostTax_CGST
            KpGridW1.Grid.Rows(K).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(K).AccPostTax_SGST

            ' The cess post values set here are read back from these cells by the tran2 update
            ' below, so they must be written before it.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(K).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(K).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(K).AccPostTaxableNameACess
            KpGridW1.Grid.Rows(K).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(K).ItemAfterBSundryAdjustment
            KpGridW1.Grid.Rows(K).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(K).ItemMultiPriceLst
            ' Price list selection is skipped when txtType2 names a work order, requisition,
            ' indent, production order or job order. In those cases the ItemMultiPriceLst cell
            ' keeps the raw loaded index written just above.
            If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                ' A single-entry list or a stored -10 forces index 0, and that 0 is written back
                ' into vchData.GridInfo, so later reads of the line see 0 rather than the loaded
                ' value.
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(K).ItemMultiPriceLst = -10 Then
                    vchData.GridInfo(K).ItemMultiPriceLst = 0
                End If
                ' The stored index is applied only when it is below the list count. Selecting
                ' it sets the list's text, which is then copied into the price-list name cell.
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(K).ItemMultiPriceLst Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(K).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(K).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(K).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(K).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If


            ' For type 5 against an indent, the list price is replaced by C_MS.ItemCosting for the
            ' item, the line's material centre, the voucher date and the Qty cell. The net price
            ' is set equal to it, and GridCellEditCalculate is called for this row with the list
            ' price column.
            If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                KpGridW1.Grid.Rows(K).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(K).ItemCode, vchData.GridInfo(K).MatCentCode, vchData.VchDate, KpGridW1.Grid.Rows(K).Cells(GrdTag_Qty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(K).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(K).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                GridCellEditCalculate(GrdTag_ListPriceMU, K, True)
            End If

            KpGridW1.Grid.Rows(K).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(K).GrdTag_RefGrpName
            ' Val reads the leading number of the credit days text and gives 0 when there is none,
            ' so "30 days" becomes 30 and "abc" becomes 0. The notional values go through CDbl and
            ' need a value convertible to a number.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_RefGrpCreditDays).Value = (Val(vchData.GridInfo(K).GrdTag_RefGrpCreditDays))
            KpGridW1.Grid.Rows(K).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(K).NotionalAmt)
            KpGridW1.Grid.Rows(K).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(K).NotionalPer)
            ' ItemSerialNo is kept in its own cell. The tran2 and bin rows are keyed by grid
            ' position, not by this number.
            KpGridW1.Grid.Rows(K).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(K).ItemSerialNo
            ' Makes sure tran2 has a row for this form and serial K before the updates below. It
            ' inserts only when the lookup finds none, so a reload updates the existing row
            ' instead of adding a second.
            rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where srno = " & K & " and  FormID = '" & (FormID) & "' ")
            If rss_vchData2.RecordCount = 0 Then
                tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                tmpQry_vchdata = tmpQry_vchdata & " ('" & (FormID) & "'," & K & " )"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)
            End If
            ' Resets BSunOtherNature on every tran2 row of this form, not just row K, and this
            ' runs once per line.
            tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & (FormID) & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)

            ' The account post name is turned into a code with MasterName2Code and written to both
            ' ItemAccountPost and AccPostName. PerUnitSelection, UnitSelection and FreeUnit are
            ' all set to the main unit code. The values are concatenated without quotes, so the
            ' codes must be numeric.
            tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(K).Cells(GrdTag_AccountPost).Value, 2) & " , AccPostName = " & C_MS.MasterName2Code(KpGridW1.Grid.Rows(K).Cells(GrdTag_AccountPost).Value, 2) & ", SubUnit = " & vchData.GridInfo(K).SubUnit & ", AltUnit = " & vchData.GridInfo(K).AltUnit & ", MainUnit = " & vchData.GridInfo(K).MainUnit & ", PerUnitSelection = " & vchData.GridInfo(K).MainUnit & ", UnitSelection = " & vchData.GridInfo(K).MainUnit & ", FreeUnit = " & vchData.GridInfo(K).MainUnit & ", MatCentCode = " & vchData.GridInfo(K).MatCentCode & " where SrNo = " & K & " and  FormID = '" & (FormID) & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)

            ' The cess post cells go into the SQL without quotes, so they must hold numeric codes.
            tmpQry_vchdata = "UPDATE tran2 SET AccPostTaxableNameCess = " & KpGridW1.Grid.Rows(K).Cells(GrdTag_CessAccPost).Value & " , AccPostTaxableNameACess = " & KpGridW1.Grid.Rows(K).Cells(GrdTag_ACessAccPost).Value & "   where SrNo = " & K & " and  FormID = '" & (FormID) & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)

            ' GlobalTmpNotionalCalOn is form state and is applied alike to each row.
            tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & K & " and  FormID = '" & (FormID) & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)


            ' Runs only after the tran2 row is complete. Update_GridValues is called with the Qty
            ' column and the flags False, True, True, True, followed by
            ' InsertModifyGridAddFeildChanges for the same row.
            Update_GridValues(K, GrdTag_Qty, False, True, True, True)
            InsertModifyGridAddFeildChanges(K)
            ' Moving the current cell to row K is what makes CurrentRow.Index equal K in the bin
            ' statements below; without it, they would act on whichever row was current before.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(K).Cells(0)

            ' Clears this line's VchBinItem entry before inserting, so a reload replaces it.
            ' GridSrNo is the row index plus 1, so row 0 is serial 1, while tran2 uses the index
            ' itself.
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & (FormID) & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ")

            ' The insert lists values by position with no column names, so their order must match
            ' VchBinItem. Each quantity is the grid quantity plus the free cell in the same unit:
            ' MainQty 10 and a free cell of 2 give 12. For the negated types, the free cell
            ' already holds the flipped sign. NetAmt is written three times, then two zeros. With
            ' txtMatCent2 hidden, both bin codes come from MasterMC2BinDefCode on the material
            ' centre; otherwise the second comes from it on vchData.Party.
            If txtMatCent2.Visible = False Then
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & (FormID) & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & _
                    ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & _
                    "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & _
                    C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
                    CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & _
                    "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                    CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
            Else
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & (FormID) & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & _
                ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & _
                "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & _
                 C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
                  CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & _
                 "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                  CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
            End If
        Next K
        ' Second pass, run after every row and its tran2 and bin entries exist. Each row is
        ' recalculated from MainQty, its row settings are applied for the item name column, and
        ' its additional field changes are recorded again.
        X = 0
        For I = 0 To 999
            X = I
            If vchData.GridInfo(I).ItemCode = Nothing Then
                Exit For
            End If
            GridEditCalculate(GrdTag_MainQty, X, True)
            UpdateRowSetting(X, GrdTag_ItmName, 0)
            InsertModifyGridAddFeildChanges(X)
        Next
        ' Bill sundries fill up to 100 rows, stopping at the first empty BSCode. The IsNothing
        ' check must come first, since indexing a Nothing GridBSInfo would throw, and in that case
        ' no row is touched.
        For I = 0 To 99
            If IsNothing(vchData.GridBSInfo) Then
                Exit For
            End If
            If vchData.GridBSInfo(I).BSCode = Nothing Then
                Exit For
            End If
            ' The amount uses CurrencyDecimalPlace. The rate and the two account post values pass
            ' through KPCurrencyFormat with its default decimals.
            KpGridW2.Grid.Rows(I).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(I).BSundryName
            KpGridW2.Grid.Rows(I).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(I).Calculate
            KpGridW2.Grid.Rows(I).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(I).Percentage)
            KpGridW2.Grid.Rows(I).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(I).Calculate
            KpGridW2.Grid.Rows(I).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(I).BSType
            KpGridW2.Grid.Rows(I).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(I).Amount, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW2.Grid.Rows(I).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(I).AccountPost)
            KpGridW2.Grid.Rows(I).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(I).AccountPartyPost)
            ' Shows how the rate is fed: percentage, per main, per alt or per sub quantity appear
            ' as %, /MU, /AU and /SU. Any other value blanks both the marker and the rate cell.
            If vchData.GridBSInfo(I).BSPerRs = BSFedAs_Percentage Then
                KpGridW2.Grid.Rows(I).Cells(GrdTag_BSPerRs).Value = "%"
            ElseIf vchData.GridBSInfo(I).BSPerRs = BSFedAs_PerMainQty Then
                KpGridW2.Grid.Rows(I).Cells(GrdTag_BSPerRs).Value = "/MU"
            ElseIf vchData.GridBSInfo(I).BSPerRs = BSFedAs_PerAltQty Then
                KpGridW2.Grid.Rows(I).Cells(GrdTag_BSPerRs).Value = "/AU"
            ElseIf vchData.GridBSInfo(I).BSPerRs = BSFedAs_PerSubQty Then
                KpGridW2.Grid.Rows(I).Cells(GrdTag_BSPerRs).Value = "/SU"
            Else
                KpGridW2.Grid.Rows(I).Cells(GrdTag_BSPerRs).Value = ""
                KpGridW2.Grid.Rows(I).Cells(GrdTag_BSAtRate).Value = ""
            End If
            ' Multi-currency amount, currency code, rate and the adjustment value are copied as
            ' loaded.
            KpGridW2.Grid.Rows(I).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(I).BS_MultiCurrency
            KpGridW2.Grid.Rows(I).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(I).BS_CurrCode
            KpGridW2.Grid.Rows(I).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(I).BS_CurrRate
            KpGridW2.Grid.Rows(I).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(I).BS_Adjustment
            ' Non-affective sundries get a star after the one-based row number in the row header,
            ' so index 2 shows "3 *". Other rows keep whatever header they already had.
            If vchData.GridBSInfo(I).BS_NonAffectiveNature = 1 Then
                KpGridW2.Grid.Rows(I).HeaderCell.Value = String.Concat(CStr(I + 1), " *").ToString()
            End If

        Next I
        ' Called once, after both the item grid and the sundry grid have been filled.
        CallCmdTaxF4click()
        ' The consumed section runs only when GridInfoConsumed is an array. If it is Nothing, the
        ' empty Then branch skips the whole section.
        If Not IsArray(vchData.GridInfoConsumed) Then
        Else
            ' Y counts consumed rows for the progress divisor, with the same stop rule and
            ' 1000-row cap as the main grid.
            For X = 0 To 999
                If vchData.GridInfoConsumed(X).ItemCode = Nothing Then
                    Exit For
                End If
                Y = Y + 1
            Next X
            ' Consumed rows follow the main grid's fill but go into KpGridConsumed. The first
            ' consumed row also sets the preview images, replacing those the main grid set when
            ' the boxes are enabled.
            For X1 = 0 To 999

                If vchData.GridInfoConsumed(X1).ItemCode = Nothing Then
                    Exit For
                End If

                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(X1).ItemName
                If X1 = 0 And ItemImage.Enabled = True Then
                    ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ItmName).Value & ".jpg"
                End If
                If X1 = 0 And PictureBox1.Enabled = True Then
                    PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ItmName).Value & ".jpg"
                End If

                KpBackScreen1.ProgBar.Visible = True
                KpBackScreen1.ProgBar.Value = X1 * 100 / Y
                System.Windows.Forms.Application.DoEvents()

                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(X1).ItemAliasName
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(X1).ItemAlias
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(X1).AccPostName_name
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(X1).ItemPriceCategory
                ' Item group is again the parent group name of the consumed item.
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(X1).ItemCode))

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or _
                    InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(X1).FreeMU * -1
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(X1).FreeMU * -1
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(X1).FreeMU
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(X1).FreeMU
                End If
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(X1).ListPriceAllUnit
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(X1).RatePerUnit
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(X1).BCN
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(X1).Para1
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(X1).Para2
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(X1).Para3
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(X1).Para4
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(X1).Para5
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or _
                    InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(X1).ConFTypeSU
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or _
                   InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)

                End If
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(X1).GrdTag_UnitName
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(X1).MainUnitName
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(X1).AltUnitName
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(X1).SubUnitName
                ' Unlike the main grid, the unit is reset to the main unit only for Against Work
                ' Order. Otherwise the loaded unit name stays, and Qty takes MainQty, AltQty or
                ' SubQty by whichever unit cell matches it. Unit Box matching alt unit Box shows
                ' AltQty with AltQtyDecimal; a name matching none leaves Qty unset.
                If txtType2.TextBox1.Text = "Against Work Order" Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MainUnit).Value
                End If
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or _
                   InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    If KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).FreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(X1).FreeUnitName
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    If KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(X1).FreeUnitName
                End If
                If vchData.GridInfoConsumed(X1).ConFTypeAU = 0 Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MainUnit).Value
                End If
                If vchData.GridInfoConsumed(X1).ConFTypeAU = 1 Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AltUnit).Value
                End If
                If vchData.GridInfoConsumed(X1).ConFTypeSU = 0 Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AltUnit).Value
                End If
                If vchData.GridInfoConsumed(X1).ConFTypeSU = 1 Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SubUnit).Value
                End If
                If vchData.GridInfoConsumed(X1).ConFTypeSU = 2 Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MainUnit).Value
                End If
                If vchData.GridInfoConsumed(X1).ConFTypeSU = 3 Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SubUnit).Value

                End If

                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(X1).ItemDisStrature
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(X1).ItemMarkStrature
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(X1).MatCentName
                If IsArray(udtAddFieldMultiple_Details(X1).Info) Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(X1).Info(0).AddfldNumber1
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(X1).Info(0).AddfldNumber2
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(X1).Info(0).AddfldNumber3
                End If
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or _
                   InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).FreeMU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)

                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(X1).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)


                End If


' Descriptions and additional fields go into tmpUdtVchInfo at the consumed index X1. These are the
' same slots the main grid filled for its row X1, so the consumed values replace the main grid's
' values at that index.
Retry1:         tmpUdtVchInfo(X1).AddFld = vchData.GridInfoConsumed(X1).AddFld
                tmpUdtVchInfo(X1).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(X1).Desc1
                tmpUdtVchInfo(X1).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(X1).Desc2
                tmpUdtVchInfo(X1).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(X1).Desc3
                tmpUdtVchInfo(X1).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(X1).Desc4
                tmpUdtVchInfo(X1).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(X1).Desc5
                tmpUdtVchInfo(X1).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(X1).Desc6
                tmpUdtVchInfo(X1).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(X1).Desc7
                tmpUdtVchInfo(X1).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(X1).Desc8
                tmpUdtVchInfo(X1).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(X1).Desc9
                tmpUdtVchInfo(X1).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(X1).Desc10
                tmpUdtVchInfo(X1).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(X1).Desc11
                tmpUdtVchInfo(X1).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(X1).Desc12
                tmpUdtVchInfo(X1).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(X1).Desc13
                tmpUdtVchInfo(X1).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(X1).Desc14
                tmpUdtVchInfo(X1).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(X1).Desc15
                tmpUdtVchInfo(X1).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(X1).Desc16
                tmpUdtVchInfo(X1).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(X1).Desc17
                tmpUdtVchInfo(X1).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(X1).Desc18
                tmpUdtVchInfo(X1).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(X1).Desc19
                tmpUdtVchInfo(X1).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(X1).Desc20
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(X1).Para1
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(X1).Para2
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(X1).Para3
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(X1).Para4
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(X1).Para5
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).IGSTPer)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).CGSTPer)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).SGSTPer)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).IGSTAmt)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).CGSTAmt)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).SGSTAmt)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).ListPriceAU)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).ListPriceSU)
                ' Consumed discounts use KPCurrencyFormat's default decimals, whereas the main
                ' grid uses ItemDiscountPriceDecimal. discountDecimalsetting is then called with
                ' the consumed index X1.
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Discount1)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Discount2)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Discount3)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Discount4)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Discount5)
                discountDecimalsetting(X1)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).DisAmt1)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).DisAmt2)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).DisAmt3)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).DisAmt4)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).DisAmt5)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Markamt1)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Markamt2)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Markamt3)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Markamt4)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).Markamt5)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).TotalDiscount)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).TotalMarkup)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).IGSTAmt)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).CGSTAmt)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).SGSTAmt)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).ItemMRP)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(X1).PerUnitSelectionName
                ' The consumed rate per unit uses currency formatting with default decimals, while
                ' the main grid applies the item price decimals.
                If KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ListPriceMU).Value)
                End If
                If KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ListPriceAU).Value)
                End If
                If KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ListPriceSU).Value)
                End If
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' As in the main grid, the raw totals replace the formatted ones, and
                ' AfterDiscount and TaxAmt stay unformatted.
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(X1).TotalDiscount
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(X1).AfterDiscount
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(X1).TotalMarkup
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(X1).AmtBeforeTax)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(X1).TaxAmt
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(X1).HSNCode
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(X1).TaxType
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(X1).Saleman1
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(X1).Saleman2
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(X1).Saleman3
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(X1).SalemanMode1
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(X1).SalemanMode2
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(X1).SalemanMode3
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(X1).SalemanPer1
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(X1).SalemanPer2
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(X1).SalemanPer3
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(X1).SalemanAmt1
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(X1).SalemanAmt2
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(X1).SalemanAmt3

                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(X1).SpcSalemanApplied1
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(X1).SpcSalemanApplied2
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(X1).SpcSalemanApplied3

                ' Tax type text and the multi-currency fields again come from
                ' udtInventryGridDetails at index X1, the same array the main grid read at that
                ' index.
                If udtInventryGridDetails(X1).TaxType = 0 Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_TaxType).Value = "Exempt"
                ElseIf udtInventryGridDetails(X1).TaxType = 1 Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_TaxType).Value = "Zero Rated"
                ElseIf udtInventryGridDetails(X1).TaxType = 2 Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_TaxType).Value = "Nil Rated"
                ElseIf udtInventryGridDetails(X1).TaxType = 3 Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_TaxType).Value = "Non GST"
                ElseIf udtInventryGridDetails(X1).TaxType = 4 Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_TaxType).Value = "Taxable"
                End If
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(X1).AmtBeforTax_MultiCurr
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(X1).IGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(X1).CessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(X1).ACessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(X1).CGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(X1).SGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(X1).TaxAmt_MultiCurr
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(X1).NetAmt_MultiCurr
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(X1).CurrencyCode
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(X1).CurrencyRate
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(X1).DiscountAccount1
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(X1).DiscountAccount2
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(X1).DiscountAccount3
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(X1).DiscountAccount4
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(X1).DiscountAccount5
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(X1).MarkupAccount1
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(X1).MarkupAccount2
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(X1).MarkupAccount3
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(X1).MarkupAccount4
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(X1).MarkupAccount5
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(X1).DiscountAmount1
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(X1).DiscountAmount2
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(X1).DiscountAmount3
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(X1).DiscountAmount4
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(X1).DiscountAmount5
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(X1).MarkupAmount1
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(X1).MarkupAmount2
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(X1).MarkupAmount3
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(X1).MarkupAmount4
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(X1).MarkupAmount5
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(X1).ItemOrginalTaxCategory_IGST
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(X1).ItemOrginalTaxCategory_CGST
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(X1).ItemOrginalTaxCategory_SGST
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(X1).AccPostTax_IGST

                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(X1).AccPostTax_CGST
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(X1).AccPostTax_SGST

                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(X1).ItemAfterBSundryAdjustment
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(X1).ItemMultiPriceLst
                ' The consumed grid has no reset to index 0 for a single-entry list or the -10
                ' marker. The stored index is applied as loaded when it is below the list
                ' count.
                If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then
                    If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(X1).ItemMultiPriceLst Then
                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(X1).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(X1).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                End If


                ' Indent costing for consumed rows: the list price comes from ItemCosting as in
                ' the main grid, the net price uses default decimals, and GridCellEditCalculate is
                ' called with row 0 and False.
                If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(X1).ItemCode, vchData.GridInfoConsumed(X1).MatCentCode, vchData.VchDate, KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_Qty).Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ListPriceMU).Value)
                    GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                End If


                ' Credit days go through Val, so non-numeric text becomes 0, as in the main grid.
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(X1).GrdTag_RefGrpName
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_RefGrpCreditDays).Value = (Val(vchData.GridInfoConsumed(X1).GrdTag_RefGrpCreditDays))
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(X1).NotionalAmt)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(X1).NotionalPer)
                KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(X1).ItemSerialNo

                ' Consumed rows live in tran2 at SrNo X1 + 1000, which keeps them apart from the
                ' main rows 0 to 999; consumed row 0 is SrNo 1000. The lookup-then-insert keeps
                ' one row per serial.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & (FormID) & "' and  srno = " & X1 + 1000)
                If rss_vchData2.RecordCount = 0 Then
                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & (FormID) & "'," & X1 + 1000 & " )"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)
                End If
                ' Resets BSunOtherNature on all of the form's tran2 rows again, once per consumed
                ' line.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & (FormID) & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)

                ' Same unit and account post update as the main grid, keyed by the offset serial.
                ' Consumed rows get no cess post update.
                tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AccountPost).Value, 2) & " , AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(X1).Cells(GrdTag_AccountPost).Value, 2) & ", SubUnit = " & vchData.GridInfoConsumed(X1).SubUnit & ", AltUnit = " & vchData.GridInfoConsumed(X1).AltUnit & ", MainUnit = " & vchData.GridInfoConsumed(X1).MainUnit & ", PerUnitSelection = " & vchData.GridInfoConsumed(X1).MainUnit & ", UnitSelection = " & vchData.GridInfoConsumed(X1).MainUnit & ", FreeUnit = " & vchData.GridInfoConsumed(X1).MainUnit & ", MatCentCode = " & vchData.GridInfoConsumed(X1).MatCentCode & " where SrNo = " & X1 + 1000 & " and  FormID = '" & (FormID) & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)

                ' The notional setting uses the same form-level value as the main rows.
                tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & X1 + 1000 & " and  FormID = '" & (FormID) & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata)

                ' Row settings use the consumed variant, while InsertModifyGridAddFeildChanges
                ' receives plain X1, the same index the main grid passes for its own row.
                UpdateRowSetting_Consumed(X1, GrdTag_ItmName, 0)
                InsertModifyGridAddFeildChanges(X1)
                ' Setting the current cell makes CurrentRow.Index equal X1 in the bin statements.
                ' GridSrNo is the index plus 1001, so consumed row 0 is 1001, after the main
                ' grid's 1 to 1000.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(X1).Cells(0)
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & (FormID) & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ")

                ' Same positional insert and quantity-plus-free sums as the main grid. The second
                ' bin code comes from the material centre, or from vchData.Party when txtMatCent2
                ' is visible.
                If txtMatCent2.Visible = False Then
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & (FormID) & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & _
                        ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & _
                        "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & _
                        C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
                        CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & _
                        "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                        CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
                Else
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & (FormID) & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & _
                    ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & _
                    "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & _
                     C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
                     CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & _
                    "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                     CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ")
                End If
            Next X1

            ' Second consumed pass: it stops at the first row whose item name cell or item code is
            ' Nothing, then recalculates each row from MainQty and reapplies its row settings.
            X = 0
            I = 0
            For I = 0 To 999
                X = I
                If KpGridConsumed.Grid.Rows(I).Cells(GrdTag_ItmName).Value = Nothing Then
                    Exit For
                End If
                If vchData.GridInfoConsumed(I).ItemCode = Nothing Then
                    Exit For
                End If
                GridEditCalculate_Consumed(GrdTag_MainQty, X, True)
                UpdateRowSetting_Consumed(X, GrdTag_ItmName, 0)
            Next

        End If

        ' Totals labels follow the same type sets: negated for the first set, as stored for the
        ' second, and untouched for other types. With free quantities enabled, the label joins the
        ' formatted quantity and the formatted free quantity with a plus sign; totals 10 and 2
        ' give the formatted 10, "+", then the formatted 2.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or _
              InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            ' For this type set, quantity totals are multiplied by -1, so a stored total of -15
            ' shows as 15.
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            lblAllQty.Visible = False

            ' lblAllQty is hidden first and shown only when alt units are on. It reads "(AU: x)"
            ' without sub units and "(AU: x SU: y)" with them. Sub units on with alt units off
            ' leaves it hidden.
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then

                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If


            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * -1, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True

            End If

            ' The amount label is not negated, unlike the quantity labels above it.
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            ' The second type set shows the stored totals with their own sign, using the same
            ' label layout.
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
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
        ' lblNetTotal is set from the loaded totals. The total, GST and bill sundry routines then
        ' run in a fixed order: totals, GST, totals, recbillsun(0, 0), GST, totals, so the
        ' sequence ends with a totals refresh after the final GST update.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        UpdateFormTotalLabel(True)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)
        recbillsun(0, 0)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)

        ' Returns both grids' selection to their first cell after the loops moved it. Row 0 must
        ' exist in KpGridConsumed even when no consumed lines were loaded.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(0).Cells(0)
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)

    End Sub

    ''' <summary>
    ''' Rebuilds a comma-separated code list, keeping only entries that parse as whole numbers. Each
    ''' part is trimmed first, since AllowLeadingSign alone rejects surrounding spaces. A sign is
    ''' allowed, but decimals, thousand separators and values beyond Long are rejected. "12,
    ''' +7,abc,1.5,-3" gives "12,7,-3"; with no valid part, the result is empty.
    ''' </summary>
    Private Function ToVchCodeList(ByVal CodeList As String) As String
        Dim Codes As New System.Collections.Generic.List(Of String)
        Dim Code As Long
        For Each Part As String In Split(CodeList, ",")
            ' Invariant culture keeps the accepted sign and digit characters fixed regardless of
            ' the user's locale, and each number is written back the same way.
            If Long.TryParse(Trim(Part), System.Globalization.NumberStyles.AllowLeadingSign, System.Globalization.CultureInfo.InvariantCulture, Code) Then
                Codes.Add(Code.ToString(System.Globalization.CultureInfo.InvariantCulture))
            End If
        Next
        Return String.Join(",", Codes)
    End Function

End Class
