' Loads one or more pending source vouchers into the open voucher form. Pending reference codes
' are gathered from VchItemRef and handed to LoadPendingSaleInvVch_ref_2feb_DLL, whose header,
' item, consumed-item and bill-sundry data are copied into vchData, the header fields and the
' three grids. Each item row and each consumed row is then passed through the form's row routines
' and written to the temporary VchBinItem table keyed by FormID; consumed rows also get tran2
' rows. The totals labels are filled last, with one group of voucher types shown with its signs
' flipped.
Imports ADODB
Imports GALRAZO.InventryVoucherUDT
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PendingVchCode is a comma list of voucher codes chosen by the user. PendingRefCode is ByRef,
    ''' so when one of the branches below runs, the caller gets back the rebuilt reference list.
    ''' KpGridW1, KpGridW2 and KpGridConsumed are addressed directly by row index and no rows are
    ''' added here, so they must already hold a row for every index written: up to 1000 item rows,
    ''' 100 bill-sundry rows and 1000 consumed rows. vchData and the form-level arrays it reads are
    ''' shared with the rest of the form.
    ''' </summary>
    Private Sub LoadPendingVchData_2feb(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")
        Dim mArray As Object = Split(PendingVchCode, ",")
        Dim ItemSrnoArray As Object = Split(PendingItemSrno, ",")
        Dim Cnt_Grid As Integer
        Dim Cnt_Grid1 As Integer
        Dim Cnt_Grid2 As Integer
        Dim Cnt_Grid3 As Integer
        Dim Cnt_Grid4 As Integer
        ' Indexes the bill-sundry grid in its two loops, and is also the row index for the second
        ' pass over consumed rows near the end.
        Dim cnt_GridBsundry As Integer
        Dim Rowcnt As Integer
        Dim Colcnt As Integer
        Dim ColumnCnt As Integer
        Dim TmpQty As Double
        Dim cnt As Integer
        Dim k As Integer
        Dim RowwiseGSTtax As Integer
        Dim GSTPer As Object
        Dim Tmp1 As Double
        Dim Tmp2 As Double
        Dim i As Integer
        Dim ItemCode As Object
        Dim new_Row_wise_GSTDetails() As udtInventryGridGSTtype
        Dim recs_new As ADODB.Recordset
        Dim AccDetailArray() As String
        Dim AccPostedArr() As String
        Dim Tmp3 As Double
        Dim tmprecordset As New ADODB.Recordset
        Dim TranSaleVchHeaderDetails1 As New GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails
        Dim TranSaleVchHeaderDetails2 As New GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails
        Dim OrderRecSet As ADODB.Recordset
        Dim SoRefArr() As String
        Dim PoRefArr() As String
        tmprecordset.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Rebuilt from PendingVchCode and used in every pending query below. Only parts that parse
        ' as a whole number are kept, so whatever reaches the IN list is digits and commas.
        Dim SafeVchCode As String = ""
        Dim VchCodeNo As Long
        ' Each part is trimmed and parsed as a Long, then appended with a comma only after the
        ' first kept value. For example, "12, abc,7" gives "12,7". If no part parses, SafeVchCode
        ' stays empty and the IN lists below get no values.
        For Each VchCodePart As String In Split(PendingVchCode, ",")
            If Long.TryParse(Trim(VchCodePart), VchCodeNo) Then SafeVchCode = SafeVchCode & If(SafeVchCode = "", "", ",") & VchCodeNo
        Next

        ' Exactly one branch runs, the first whose condition matches, so the order matters. For
        ' example, RectypeAdjustID 3 with pending sale orders disabled takes this branch whatever
        ' txtType2 shows. If no branch matches, PendingRefCode is left as passed in, and the
        ' copies after End If read from the freshly created TranSaleVchHeaderDetails1.
        If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = False And vchData.RectypeAdjustID = 3 Then
            ' The inner query groups VchItemRef rows of the adjust rectype by refcode, v6 and
            ' itemsrno, leaving out method 3 rows. It keeps only refcodes that occur on any of the
            ' selected vouchers. For each refcode, scalar subqueries on its method = 1 row supply
            ' the unit price (amount / MainQty), voucher code, item serial and para serial. That
            ' row must be unique for each refcode and have a nonzero MainQty. The outer query sums
            ' the quantities, drops groups whose main quantity is not positive, and orders by
            ' voucher, item serial and para serial.
            OrderRecSet = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)

            ' The list is seeded with -11 so that each refcode can be appended as ",code" with no
            ' first-item check. With no rows the list is just "-11"; with refcodes 5 and 9 it
            ' becomes "-11,5,9".
            PendingRefCode = "-11"
            ' Walks the whole recordset once and reads only the refcode column. The other columns
            ' shape the filtering and order but are not used here.
            Do While OrderRecSet.EOF = False
                PendingRefCode = PendingRefCode & "," & OrderRecSet.Fields("refcode").Value
                OrderRecSet.MoveNext()
            Loop
            ' The loader gets the voucher type, the adjust rectype, the reference list and FormID.
            ' Its returned header object feeds all the copying below, and GridInfo,
            ' GridInfoConsumed and GridBSInfo come from it.
            TranSaleVchHeaderDetails1 = LoadPendingSaleInvVch_ref_2feb_DLL(Me.InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)
        ElseIf GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = False And vchData.RectypeAdjustID = 16 Then
            ' Same collection step as the sale-order branch. It runs when pending purchase
            ' quotations are disabled and the adjust rectype is 16.
            OrderRecSet = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)

            PendingRefCode = "-11"
            Do While OrderRecSet.EOF = False
                PendingRefCode = PendingRefCode & "," & OrderRecSet.Fields("refcode").Value
                OrderRecSet.MoveNext()
            Loop
            TranSaleVchHeaderDetails1 = LoadPendingSaleInvVch_ref_2feb_DLL(Me.InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)

        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = GlobalConstant.mdlpr.SalesInvoice Or InventryVchtype = GlobalConstant.mdlpr.CreditNote) Then
            ' Chosen from the text shown in txtType2 rather than a flag. The caption must equal
            ' "Against Challan" exactly and the voucher must be a sales invoice or a credit note.
            OrderRecSet = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)
            PendingRefCode = "-11"
            Do While OrderRecSet.EOF = False
                PendingRefCode = PendingRefCode & "," & OrderRecSet.Fields("refcode").Value
                OrderRecSet.MoveNext()
            Loop
            TranSaleVchHeaderDetails1 = LoadPendingSaleInvVch_ref_2feb_DLL(Me.InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)

        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = GlobalConstant.mdlpr.PurchaseInvoice Or InventryVchtype = GlobalConstant.mdlpr.DebitNote) Then
            ' The purchase-side counterpart of the challan branch, for purchase invoices and debit
            ' notes whose txtType2 caption is exactly "Against Challan".
            OrderRecSet = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)
            PendingRefCode = "-11"
            Do While OrderRecSet.EOF = False
                PendingRefCode = PendingRefCode & "," & OrderRecSet.Fields("refcode").Value
                OrderRecSet.MoveNext()
            Loop
            TranSaleVchHeaderDetails1 = LoadPendingSaleInvVch_ref_2feb_DLL(Me.InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)

        ElseIf vchData.RectypeAdjustID = GlobalConstant.mdlpr.SaleQuotation And GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnablePendingSaleQuotation = False Then
            ' Runs when the adjust rectype is a sale quotation and pending sale quotations are
            ' disabled in the inventory configuration.
            OrderRecSet = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)
            PendingRefCode = "-11"
            Do While OrderRecSet.EOF = False
                PendingRefCode = PendingRefCode & "," & OrderRecSet.Fields("refcode").Value
                OrderRecSet.MoveNext()
            Loop
            TranSaleVchHeaderDetails1 = LoadPendingSaleInvVch_ref_2feb_DLL(Me.InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)

        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = GlobalConstant.mdlpr.SalesInvoice Or InventryVchtype = GlobalConstant.mdlpr.CreditNote) Then
            OrderRecSet = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)
            PendingRefCode = "-11"
            Do While OrderRecSet.EOF = False
                PendingRefCode = PendingRefCode & "," & OrderRecSet.Fields("refcode").Value
                OrderRecSet.MoveNext()
            Loop
            TranSaleVchHeaderDetails1 = LoadPendingSaleInvVch_ref_2feb_DLL(Me.InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)

        ElseIf GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePendingPurchOrder = False And vchData.RectypeAdjustID = GlobalConstant.mdlpr.PurchaseOrder Then
            ' Runs when pending purchase orders are disabled and the adjust rectype is a purchase
            ' order. The query is the same, with the purchase-order rectype placed in its rectype
            ' filter.
            OrderRecSet = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)
            PendingRefCode = "-11"
            Do While OrderRecSet.EOF = False
                PendingRefCode = PendingRefCode & "," & OrderRecSet.Fields("refcode").Value
                OrderRecSet.MoveNext()
            Loop
            TranSaleVchHeaderDetails1 = LoadPendingSaleInvVch_ref_2feb_DLL(Me.InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)

        ElseIf GlobalConstant.ConfInventoryVij.udtInvIndentDet.PendingChallanItemWise = False And vchData.RectypeAdjustID = GlobalConstant.mdlpr.Indent Then
            ' Runs for indents when PendingChallanItemWise in the indent settings is off.
            OrderRecSet = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)

            PendingRefCode = "-11"
            Do While OrderRecSet.EOF = False
                PendingRefCode = PendingRefCode & "," & OrderRecSet.Fields("refcode").Value
                OrderRecSet.MoveNext()
            Loop
            TranSaleVchHeaderDetails1 = LoadPendingSaleInvVch_ref_2feb_DLL(Me.InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)

        ElseIf GlobalConstant.ConfInventoryVij.udtInvIndentDet.PendingChallanItemWise = False And (vchData.RectypeAdjustID = GlobalConstant.mdlpr.Indent Or vchData.RectypeAdjustID = GlobalConstant.mdlpr.Requisition) Then
            ' The previous branch already takes Indent under the same flag, so in practice this
            ' branch handles Requisition.
            OrderRecSet = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)
            PendingRefCode = "-11"
            Do While OrderRecSet.EOF = False
                PendingRefCode = PendingRefCode & "," & OrderRecSet.Fields("refcode").Value
                OrderRecSet.MoveNext()
            Loop
            TranSaleVchHeaderDetails1 = LoadPendingSaleInvVch_ref_2feb_DLL(Me.InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)

        ElseIf GlobalConstant.ConfInventoryVij.udtInvICSystemDet.ShowItemWisePendRef = False And vchData.RectypeAdjustID = GlobalConstant.mdlpr.IC_SystemRef Then
            ' Runs for the IC system reference type when item-wise pending references are not
            ' shown.
            OrderRecSet = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , (Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)
            PendingRefCode = "-11"
            Do While OrderRecSet.EOF = False
                PendingRefCode = PendingRefCode & "," & OrderRecSet.Fields("refcode").Value
                OrderRecSet.MoveNext()
            Loop
            TranSaleVchHeaderDetails1 = LoadPendingSaleInvVch_ref_2feb_DLL(Me.InventryVchtype, vchData.RectypeAdjustID, PendingRefCode, FormID)

        End If
        ' The three detail arrays are copied from the loaded header first, because every grid loop
        ' below reads vchData rather than the loader's result.
        vchData.GridInfo = TranSaleVchHeaderDetails1.GridInfo
        vchData.GridInfoConsumed = TranSaleVchHeaderDetails1.GridInfoConsumed
        vchData.GridBSInfo = TranSaleVchHeaderDetails1.GridBSInfo
        ' The salesman block is taken from the form-level udtVchSalemanDetail, not from the loaded
        ' header, so salesman settings already on the form carry over onto the pending data.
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

        ' Sale/purchase type and material centre codes come from the loaded header. The text boxes
        ' show their names through MasterCode2Name, and STypes is reloaded for the new sale type.
        vchData.SalePurType = TranSaleVchHeaderDetails1.SalePurType
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
        vchData.MatCent = TranSaleVchHeaderDetails1.MatCent
        txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(TranSaleVchHeaderDetails1.MatCent)

        ' Billing party details from the loaded header replace those in vchData field by field.
        vchData.udtBillingDetail.AadharNo = TranSaleVchHeaderDetails1.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = TranSaleVchHeaderDetails1.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = TranSaleVchHeaderDetails1.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = TranSaleVchHeaderDetails1.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = TranSaleVchHeaderDetails1.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = TranSaleVchHeaderDetails1.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = TranSaleVchHeaderDetails1.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = TranSaleVchHeaderDetails1.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = TranSaleVchHeaderDetails1.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = TranSaleVchHeaderDetails1.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = TranSaleVchHeaderDetails1.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = TranSaleVchHeaderDetails1.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = TranSaleVchHeaderDetails1.udtBillingDetail.TypeDealer

        ' The GST report detail is filled from vchData rather than from the header object, so it
        ' matches the billing detail just written.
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

        ' Counts the filled item rows: the array ends at the first ItemCode of 0, and Cnt_Grid1
        ' ends as that count. With three filled rows it becomes 3. The count is the divisor for
        ' the progress bar.
        For Cnt_Grid = 0 To 999
            If vchData.GridInfo(Cnt_Grid).ItemCode = 0 Then Exit For
            Cnt_Grid1 = Cnt_Grid + 1
        Next
        ' The main fill loop stops at the same empty-row marker. For each row it writes every cell
        ' from vchData.GridInfo, recalculates the row, and then refreshes its VchBinItem record.
        For Cnt_Grid = 0 To 999
            If vchData.GridInfo(Cnt_Grid).ItemCode = 0 Then Exit For
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItmName).Value = vchData.GridInfo(Cnt_Grid).ItemName
            ' Only the first row sets the item picture, and only on picture controls that are
            ' enabled. The path is the configured image folder, a backslash, the item name and
            ' ".jpg".
            If Cnt_Grid = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItmName).Value & ".jpg"
            If Cnt_Grid = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItmName).Value & ".jpg"
            KpBackScreen1.ProgBar.Visible = True
            ' Progress is index * 100 / row count. With 4 rows it shows 0, 25, 50 and 75, and
            ' never reaches 100 inside the loop. Cnt_Grid1 cannot be 0 here, because the loop
            ' exits before the first write when there are no rows.
            KpBackScreen1.ProgBar.Value = (Cnt_Grid * 100) / Cnt_Grid1
            ' Lets the form repaint the progress bar while the load runs. User input queued
            ' meanwhile can also be handled between rows.
            Application.DoEvents()
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(Cnt_Grid).ItemAliasName
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Alias).Value = vchData.GridInfo(Cnt_Grid).ItemAlias
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(Cnt_Grid).AccPostName_name
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(Cnt_Grid).ItemPriceCategory
            ' The item group shown is the name of the item's parent group code, found in two
            ' master lookups.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(Cnt_Grid).ItemCode))
            ' For this first group of voucher types the stored free main-unit quantity is shown
            ' negated, so a stored -2 displays as 2. The second group shows it unchanged. A type
            ' in neither group leaves both cells as they were.
            If InventryVchtype = GlobalConstant.mdlpr.SalesInvoice Or InventryVchtype = GlobalConstant.mdlpr.PickList Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.MaterialIssue Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.JobWorkIssue Or InventryVchtype = GlobalConstant.mdlpr.DebitNote Then
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(Cnt_Grid).FreeMU * -1
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(Cnt_Grid).FreeMU * -1
            ElseIf InventryVchtype = GlobalConstant.mdlpr.PurchaseInvoice Or InventryVchtype = GlobalConstant.mdlpr.ExciseInvoice Or InventryVchtype = GlobalConstant.mdlpr.Receipt Or InventryVchtype = GlobalConstant.mdlpr.DeliveryNote Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturnNote Or InventryVchtype = GlobalConstant.mdlpr.PurchaseChallan Or InventryVchtype = GlobalConstant.mdlpr.MaterialReceipt Or InventryVchtype = GlobalConstant.mdlpr.JobWorkReceipt Or InventryVchtype = GlobalConstant.mdlpr.CreditNote Then
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(Cnt_Grid).FreeMU
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(Cnt_Grid).FreeMU


            End If
            ' Conversion factors are formatted with the alternate-unit and sub-unit decimal
            ' settings, not the main quantity decimals.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(Cnt_Grid).ListPriceAllUnit
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(Cnt_Grid).RatePerUnit

            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_BCN).Value = vchData.GridInfo(Cnt_Grid).BCN
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para1).Value = vchData.GridInfo(Cnt_Grid).Para1 : KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para2).Value = vchData.GridInfo(Cnt_Grid).Para2
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para3).Value = vchData.GridInfo(Cnt_Grid).Para3 : KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para4).Value = vchData.GridInfo(Cnt_Grid).Para4
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para5).Value = vchData.GridInfo(Cnt_Grid).Para5
            ' Free alternate-unit quantity follows the same sign rule by voucher type as the free
            ' main-unit quantity, and is formatted with the main quantity decimals.
            If InventryVchtype = GlobalConstant.mdlpr.SalesInvoice Or InventryVchtype = GlobalConstant.mdlpr.PickList Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.MaterialIssue Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.JobWorkIssue Or InventryVchtype = GlobalConstant.mdlpr.DebitNote Then
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)

            ElseIf InventryVchtype = GlobalConstant.mdlpr.PurchaseInvoice Or InventryVchtype = GlobalConstant.mdlpr.ExciseInvoice Or InventryVchtype = GlobalConstant.mdlpr.Receipt Or InventryVchtype = GlobalConstant.mdlpr.DeliveryNote Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturnNote Or InventryVchtype = GlobalConstant.mdlpr.PurchaseChallan Or InventryVchtype = GlobalConstant.mdlpr.MaterialReceipt Or InventryVchtype = GlobalConstant.mdlpr.JobWorkReceipt Or InventryVchtype = GlobalConstant.mdlpr.CreditNote Then

                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)

            End If
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(Cnt_Grid).ConFTypeSU
            ' Free sub-unit quantity, negated for the first group of types and left as stored for
            ' the second.
            If InventryVchtype = GlobalConstant.mdlpr.SalesInvoice Or InventryVchtype = GlobalConstant.mdlpr.PickList Or InventryVchtype = GlobalConstant.mdlpr.MaterialIssue Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.JobWorkIssue Or InventryVchtype = GlobalConstant.mdlpr.DebitNote Then
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = GlobalConstant.mdlpr.PurchaseInvoice Or InventryVchtype = GlobalConstant.mdlpr.ExciseInvoice Or InventryVchtype = GlobalConstant.mdlpr.Receipt Or InventryVchtype = GlobalConstant.mdlpr.DeliveryNote Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturnNote Or InventryVchtype = GlobalConstant.mdlpr.PurchaseChallan Or InventryVchtype = GlobalConstant.mdlpr.MaterialReceipt Or InventryVchtype = GlobalConstant.mdlpr.JobWorkReceipt Or InventryVchtype = GlobalConstant.mdlpr.CreditNote Then
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' List and net price cells use the item price decimal setting, while quantities use
            ' the quantity settings.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Unit).Value = vchData.GridInfo(Cnt_Grid).GrdTag_UnitName
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(Cnt_Grid).MainUnitName
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(Cnt_Grid).AltUnitName
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(Cnt_Grid).SubUnitName
            ' The Unit cell first receives the stored unit name and is then set to the main unit
            ' name, so the quantity selection below sees the main unit.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value
            ' Qty is filled from whichever stored quantity matches the Unit cell: main, then
            ' alternate, then sub. After a match, GoTo skips the remaining tests. Since Unit was
            ' just set to the main unit, the main-unit test matches here.
            If InventryVchtype = GlobalConstant.mdlpr.SalesInvoice Or InventryVchtype = GlobalConstant.mdlpr.PickList Or InventryVchtype = GlobalConstant.mdlpr.MaterialIssue Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.JobWorkIssue Or InventryVchtype = GlobalConstant.mdlpr.DebitNote Then
                If KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value Then KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal) : GoTo QtySet
                If KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltUnit).Value Then KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal) : GoTo QtySet
                If KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubUnit).Value Then KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
' Both the matched and the unmatched paths end at this label, so the free quantity and free unit
' are always written for this group. The quantity is negated, as with the other free values.
QtySet:         KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).FreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(Cnt_Grid).FreeUnitName


            ElseIf InventryVchtype = GlobalConstant.mdlpr.PurchaseInvoice Or InventryVchtype = GlobalConstant.mdlpr.ExciseInvoice Or InventryVchtype = GlobalConstant.mdlpr.Receipt Or InventryVchtype = GlobalConstant.mdlpr.DeliveryNote Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturnNote Or InventryVchtype = GlobalConstant.mdlpr.PurchaseChallan Or InventryVchtype = GlobalConstant.mdlpr.MaterialReceipt Or InventryVchtype = GlobalConstant.mdlpr.JobWorkReceipt Or InventryVchtype = GlobalConstant.mdlpr.CreditNote Then
                ' The same unit-based Qty selection for the second group of voucher types, jumping
                ' to QtySet1, with no sign change.
                If KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value Then KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal) : GoTo QtySet1
                If KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltUnit).Value Then KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal) : GoTo QtySet1
                If KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubUnit).Value Then KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
' Free quantity is shown as stored for this group.
QtySet1:        KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(Cnt_Grid).FreeUnitName

            End If


            ' The alternate conversion label puts the unit names in an order set by ConFTypeAU.
            ' With alternate unit Box and main unit Pcs, type 0 shows "Box/Pcs" and type 1 shows
            ' "Pcs/Box".
            If vchData.GridInfo(Cnt_Grid).ConFTypeAU = 0 Then KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfo(Cnt_Grid).ConFTypeAU = 1 Then KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltUnit).Value
            ' ConFTypeSU picks one of four sub-unit labels: 0 sub/alt, 1 alt/sub, 2 sub/main, 3
            ' main/sub. For any other value the cell keeps the raw type number written earlier.
            If vchData.GridInfo(Cnt_Grid).ConFTypeSU = 0 Then KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltUnit).Value
            If vchData.GridInfo(Cnt_Grid).ConFTypeSU = 1 Then KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubUnit).Value
            If vchData.GridInfo(Cnt_Grid).ConFTypeSU = 2 Then KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfo(Cnt_Grid).ConFTypeSU = 3 Then KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubUnit).Value
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(Cnt_Grid).ItemDisStrature
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(Cnt_Grid).ItemMarkStrature

            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MC).Value = vchData.GridInfo(Cnt_Grid).MatCentName

            ' The first entry of the row's additional-field details supplies the three item
            ' add-field numbers. The IsArray check skips rows whose Info was never set up.
            If IsArray(udtAddFieldMultiple_Details(Cnt_Grid).Info) Then
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(Cnt_Grid).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(Cnt_Grid).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(Cnt_Grid).Info(0).AddfldNumber3
            End If


            ' This block writes the three free-quantity cells again, with formatting and the same
            ' sign rule, so these are the values left in FreeMU, FreeAU and FreeSU.
            If InventryVchtype = GlobalConstant.mdlpr.SalesInvoice Or InventryVchtype = GlobalConstant.mdlpr.PickList Or InventryVchtype = GlobalConstant.mdlpr.MaterialIssue Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.JobWorkIssue Or InventryVchtype = GlobalConstant.mdlpr.DebitNote Then
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).FreeMU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)

            ElseIf InventryVchtype = GlobalConstant.mdlpr.PurchaseInvoice Or InventryVchtype = GlobalConstant.mdlpr.ExciseInvoice Or InventryVchtype = GlobalConstant.mdlpr.Receipt Or InventryVchtype = GlobalConstant.mdlpr.DeliveryNote Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturnNote Or InventryVchtype = GlobalConstant.mdlpr.PurchaseChallan Or InventryVchtype = GlobalConstant.mdlpr.MaterialReceipt Or InventryVchtype = GlobalConstant.mdlpr.JobWorkReceipt Or InventryVchtype = GlobalConstant.mdlpr.CreditNote Then

                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(Cnt_Grid).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If

            ' The per-row holding structure gets the add-fields and twenty descriptions. Desc1 to
            ' Desc20 go into ItemDesc(0) to ItemDesc(19), so ItemDesc must have at least 20
            ' entries.
            tmpUdtVchInfo(Cnt_Grid).AddFld = vchData.GridInfo(Cnt_Grid).AddFld

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(0).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc1

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(1).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc2

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(2).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc3

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(3).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc4

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(4).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc5

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(5).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc6

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(6).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc7

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(7).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc8

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(8).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc9

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(9).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc10

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(10).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc11

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(11).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc12

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(12).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc13

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(13).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc14

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(14).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc15

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(15).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc16

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(16).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc17

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(17).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc18

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(18).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc19

            tmpUdtVchInfo(Cnt_Grid).ItemDesc(19).DesciptionValue = vchData.GridInfo(Cnt_Grid).Desc20

            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para1).Value = vchData.GridInfo(Cnt_Grid).Para1 : KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para2).Value = vchData.GridInfo(Cnt_Grid).Para2
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para3).Value = vchData.GridInfo(Cnt_Grid).Para3 : KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para4).Value = vchData.GridInfo(Cnt_Grid).Para4
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para5).Value = vchData.GridInfo(Cnt_Grid).Para5
            ' Net amount uses the currency decimal places from the default settings, unlike most
            ' amount cells here, which use a fixed 2.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            ' GST rates and amounts are always shown with two decimals.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).IGSTPer, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).CGSTPer, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).SGSTPer, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).IGSTAmt, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).CGSTAmt, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).SGSTAmt, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).ListPriceAU, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).ListPriceSU, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Discount1, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Discount2, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Discount3, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Discount4, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Discount5, 2)
            ' Called after the five discount cells are written, so it works on the values just
            ' loaded.
            discountDecimalsetting(Cnt_Grid)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            ' Discount and markup amounts use two decimals, while the markup rates written around
            ' them use the item discount price decimals.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).DisAmt1, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).DisAmt2, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).DisAmt3, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).DisAmt4, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).DisAmt5, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Markamt1, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Markamt2, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Markamt3, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Markamt4, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).Markamt5, 2)
            ' These formatted totals are replaced further down by the raw TotalDiscount and
            ' TotalMarkup values, so the cells end up holding the unformatted numbers.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).TotalDiscount, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).TotalMarkup, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).IGSTAmt, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).CGSTAmt, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).SGSTAmt, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).ItemMRP, 2)

            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' The per-unit selection name chooses which list price becomes the displayed rate.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(Cnt_Grid).PerUnitSelectionName

            ' The selected unit is matched against the main, alternate and sub unit cells in that
            ' order. If none match, RatePerUnit keeps the raw value written near the top of the
            ' loop.
            If KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value Then
                ' The rate is formatted with the item price decimal setting.
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ElseIf KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' Net prices per unit use the item price decimals.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' Total discount, after-discount amount and total markup are written raw, with no
            ' formatting.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(Cnt_Grid).TotalDiscount
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(Cnt_Grid).AfterDiscount
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(Cnt_Grid).TotalMarkup
            ' Amount before tax is formatted to two decimals, while the tax amount, HSN code and
            ' tax type are copied as they are.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(Cnt_Grid).AmtBeforeTax, 2)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(Cnt_Grid).TaxAmt
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(Cnt_Grid).HSNCode
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_TaxType).Value = vchData.GridInfo(Cnt_Grid).TaxType
            ' Three salesman slots are copied per row: name, mode, percentage, amount and the
            ' applied flag.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(Cnt_Grid).Saleman1
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(Cnt_Grid).Saleman2
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(Cnt_Grid).Saleman3
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(Cnt_Grid).SalemanMode1
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(Cnt_Grid).SalemanMode2
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(Cnt_Grid).SalemanMode3
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(Cnt_Grid).SalemanPer1
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(Cnt_Grid).SalemanPer2
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(Cnt_Grid).SalemanPer3
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(Cnt_Grid).SalemanAmt1
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(Cnt_Grid).SalemanAmt2
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(Cnt_Grid).SalemanAmt3
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(Cnt_Grid).SpcSalemanApplied1
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(Cnt_Grid).SpcSalemanApplied2
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(Cnt_Grid).SpcSalemanApplied3

            ' The tax-type label comes from the form's udtInventryGridDetails array at the same
            ' index, not from vchData. For codes 0 to 4 it replaces the value written above. Any
            ' other code leaves that value in place.
            If udtInventryGridDetails(Cnt_Grid).TaxType = 0 Then
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_TaxType).Value = "Exempt"
            ElseIf udtInventryGridDetails(Cnt_Grid).TaxType = 1 Then
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_TaxType).Value = "Zero Rated"
            ElseIf udtInventryGridDetails(Cnt_Grid).TaxType = 2 Then
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_TaxType).Value = "Nil Rated"
            ElseIf udtInventryGridDetails(Cnt_Grid).TaxType = 3 Then
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_TaxType).Value = "Non GST"
            ElseIf udtInventryGridDetails(Cnt_Grid).TaxType = 4 Then
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_TaxType).Value = "Taxable"
            End If
            ' The multi-currency amounts, currency code and rate are also read from
            ' udtInventryGridDetails, so they reflect that array rather than the loaded pending
            ' data.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(Cnt_Grid).AmtBeforTax_MultiCurr
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(Cnt_Grid).IGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(Cnt_Grid).CessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(Cnt_Grid).ACessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(Cnt_Grid).CGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(Cnt_Grid).SGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(Cnt_Grid).TaxAmt_MultiCurr
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(Cnt_Grid).NetAmt_MultiCurr
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(Cnt_Grid).CurrencyCode
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(Cnt_Grid).CurrencyRate

            ' Each of the five discount and five markup slots has its own account name and amount
            ' cell, copied straight from the loaded row.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(Cnt_Grid).DiscountAccount1
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(Cnt_Grid).DiscountAccount2
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(Cnt_Grid).DiscountAccount3
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(Cnt_Grid).DiscountAccount4
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(Cnt_Grid).DiscountAccount5
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(Cnt_Grid).MarkupAccount1
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(Cnt_Grid).MarkupAccount2
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(Cnt_Grid).MarkupAccount3
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(Cnt_Grid).MarkupAccount4
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(Cnt_Grid).MarkupAccount5
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(Cnt_Grid).DiscountAmount1
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(Cnt_Grid).DiscountAmount2
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(Cnt_Grid).DiscountAmount3
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(Cnt_Grid).DiscountAmount4
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(Cnt_Grid).DiscountAmount5
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(Cnt_Grid).MarkupAmount1
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(Cnt_Grid).MarkupAmount2
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(Cnt_Grid).MarkupAmount3
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(Cnt_Grid).MarkupAmount4
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(Cnt_Grid).MarkupAmount5
            ' The original tax categories and the GST and cess posting accounts are carried
            ' through so the row keeps its tax postings.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(Cnt_Grid).ItemOrginalTaxCategory_IGST
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(Cnt_Grid).ItemOrginalTaxCategory_CGST
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(Cnt_Grid).ItemOrginalTaxCategory_SGST
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(Cnt_Grid).AccPostTax_IGST
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(Cnt_Grid).AccPostTax_CGST
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(Cnt_Grid).AccPostTax_SGST
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(Cnt_Grid).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(Cnt_Grid).AccPostTaxableNameACess
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(Cnt_Grid).ItemAfterBSundryAdjustment
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(Cnt_Grid).ItemMultiPriceLst
            ' The price-list name is filled only when the caption in txtType2 is none of the
            ' listed pending types. For those types the stored index is left as written.
            If Not txtType2.TextBox1.Text = "Against Work Order" And Not txtType2.TextBox1.Text = "Against Requisition" And Not txtType2.TextBox1.Text = "Against Indent" And Not txtType2.TextBox1.Text = "Against Production Order" And Not txtType2.TextBox1.Text = "Against Requisition" And Not txtType2.TextBox1.Text = "Job Order" Then
                ' The stored index is reset to list 0 when the list box holds a single entry or
                ' when the stored value is -10. For example, with one list entry any stored index
                ' becomes 0.
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(Cnt_Grid).ItemMultiPriceLst = -10 Then vchData.GridInfo(Cnt_Grid).ItemMultiPriceLst = 0
                ' The list box is used as a lookup. Selecting the stored index makes ListBox1.Text
                ' return that price list's name, which is then written to the row. The selection
                ' is set only while the item count is above the stored index.
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(Cnt_Grid).ItemMultiPriceLst Then txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(Cnt_Grid).ItemMultiPriceLst : KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(Cnt_Grid).ItemMultiPriceLst : KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
            End If
            ' For IC system vouchers against an indent, the main-unit list price is replaced by
            ' the item's costing. The costing uses the item, its material centre, the voucher date
            ' and the row's Qty cell. Net price takes that value at two decimals.
            If InventryVchtype = GlobalConstant.mdlpr.IC_System And txtType2.TextBox1.Text = "Against Indent" Then
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(Cnt_Grid).ItemCode, vchData.GridInfo(Cnt_Grid).MatCentCode, vchData.VchDate, KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_Qty).Value, 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceMU).Value, 2)

                ' The row is recalculated as if the list price cell had been edited, so amounts
                ' follow the new cost.
                GridCellEditCalculate(GrdTag_ListPriceMU, Cnt_Grid, True)
            End If


            ' Credit days go through Val, so a non-numeric value becomes 0. The notional amount
            ' and percent use CDbl and must therefore be convertible to numbers.
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(Cnt_Grid).GrdTag_RefGrpName
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(Cnt_Grid).GrdTag_RefGrpCreditDays)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(Cnt_Grid).NotionalAmt)
            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(Cnt_Grid).NotionalPer)

            KpGridW1.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(Cnt_Grid).ItemSerialNo
            ' Runs only after every cell of the row is filled, with Qty as the changed column, so
            ' the update sees the complete row.
            Update_GridValues(Cnt_Grid, GrdTag_Qty, False, True, True, False)


            InsertModifyGridAddFeildChanges(Cnt_Grid)
            ' Moving the current cell to this row makes CurrentRow.Index equal Cnt_Grid. The bin
            ' statements that follow depend on that.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(Cnt_Grid).Cells(0)

            ' Each grid row owns one VchBinItem record for this FormID. Deleting it before
            ' inserting keeps a reload from leaving duplicates. Item row index 0 maps to GridSrNo
            ' 1.
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
            ' The visibility of the second material-centre field chooses the destination bin. When
            ' it is hidden, both bin columns take the default bin of the row's material centre.
            If txtMatCent2.Visible = False Then

                ' Quantities are stored with their free quantities added: MainQty 10 and FreeMU 2
                ' give 12. Net amount fills three columns and the record ends with two zeros. The
                ' quantity cells must hold numeric text, because CDbl converts them.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

            Else
                ' With the second material-centre field visible, the second bin column comes from
                ' the default bin of vchData.Party instead of the row's material centre.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1  ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

            End If


        Next
        Cnt_Grid2 = 0
        ' Bill-sundry rows run to a limit of 100. The loop stops when no bill-sundry array was
        ' loaded or at the first entry with BSCode 0.
        For Cnt_GridBsundry = 0 To 99
            If IsNothing(vchData.GridBSInfo) = True Then Exit For
            If vchData.GridBSInfo(Cnt_GridBsundry).BSCode = 0 Then Exit For

            ' Name, calculation basis, rate, type and amount are copied. The rate has two decimals
            ' and the amount uses the currency decimal setting.
            KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(Cnt_GridBsundry).BSundryName
            KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(Cnt_GridBsundry).Calculate
            KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(Cnt_GridBsundry).Percentage, 2)
            KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(Cnt_GridBsundry).Calculate
            KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(Cnt_GridBsundry).BSType
            KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(Cnt_GridBsundry).Amount, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            ' The two posting values go through the currency formatter with two decimals.
            KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(Cnt_GridBsundry).AccountPost, 2)
            KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(Cnt_GridBsundry).AccountPartyPost, 2)
            ' The BSPerRs code becomes a suffix: "%" for a percentage, and "/MU", "/AU" or "/SU"
            ' for a per-unit charge.
            If vchData.GridBSInfo(Cnt_GridBsundry).BSPerRs = BSFedAs_Percentage Then KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_BSPerRs).Value = "%"
            If vchData.GridBSInfo(Cnt_GridBsundry).BSPerRs = BSFedAs_PerMainQty Then KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_BSPerRs).Value = "/MU"
            If vchData.GridBSInfo(Cnt_GridBsundry).BSPerRs = BSFedAs_PerAltQty Then KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_BSPerRs).Value = "/AU"
            If vchData.GridBSInfo(Cnt_GridBsundry).BSPerRs = BSFedAs_PerSubQty Then KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_BSPerRs).Value = "/SU"
            ' For any other code, both the suffix and the rate cell are cleared, so only the
            ' amount remains for that row.
            If vchData.GridBSInfo(Cnt_GridBsundry).BSPerRs <> BSFedAs_PerSubQty And vchData.GridBSInfo(Cnt_GridBsundry).BSPerRs <> BSFedAs_PerAltQty And vchData.GridBSInfo(Cnt_GridBsundry).BSPerRs <> BSFedAs_PerMainQty And vchData.GridBSInfo(Cnt_GridBsundry).BSPerRs <> BSFedAs_Percentage Then
                KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_BSPerRs).Value = ""
                KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_BSAtRate).Value = ""
            End If

            ' Multi-currency amount, currency code and rate come straight from the loaded row.
            KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(Cnt_GridBsundry).BS_MultiCurrency
            KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(Cnt_GridBsundry).BS_CurrCode
            KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(Cnt_GridBsundry).BS_CurrRate
            KpGridW2.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(Cnt_GridBsundry).BS_Adjustment
            ' Rows whose non-affective nature is 1 get a starred header. Index 2 shows "3 *".
            ' Other rows keep their existing header.
            If vchData.GridBSInfo(Cnt_GridBsundry).BS_NonAffectiveNature = 1 Then KpGridW2.Grid.Rows(Cnt_GridBsundry).HeaderCell.Value = ((Cnt_GridBsundry + 1) & " *").ToString


        Next
        ' Runs once, after all bill-sundry rows are written and before each of them is processed
        ' again below.
        CallCmdTaxF4click()

        ' A second pass over the same bill-sundry rows, with the same stopping rules as the fill
        ' loop.
        For Cnt_GridBsundry = 0 To 99
            If IsNothing(vchData.GridBSInfo) = True Then Exit For
            If vchData.GridBSInfo(Cnt_GridBsundry).BSCode = 0 Then Exit For

            ' The form flag is set again before each row update, and the call receives the amount
            ' column as the changed cell.
            NewItemSkip_Function = True
            UpdateBSunRowSetting(Cnt_GridBsundry, GrdTag_BSAmount, True)

        Next
        ' The consumed grid is filled only when the loaded header supplied a consumed array.
        ' Otherwise this whole block is skipped.
        If Not IsArray(vchData.GridInfoConsumed) Then
        Else

            ' Counts the consumed rows up to the first ItemCode of 0. The result is the divisor
            ' for the consumed progress bar.
            Cnt_Grid1 = 0
            For Cnt_Grid = 0 To 999

                If vchData.GridInfoConsumed(Cnt_Grid).ItemCode = 0 Then Exit For
                Cnt_Grid1 = Cnt_Grid + 1
            Next

            ' The consumed fill loop writes KpGridConsumed cell by cell, much like the item loop.
            ' It also creates a tran2 row for each consumed row and refreshes its VchBinItem
            ' record.
            For Cnt_Grid = 0 To 999
                If vchData.GridInfoConsumed(Cnt_Grid).ItemCode = 0 Then Exit For
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(Cnt_Grid).ItemName
                ' When consumed rows exist, the first consumed item's picture path replaces the
                ' one set from the first item row.
                If Cnt_Grid = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItmName).Value & ".jpg"
                If Cnt_Grid = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItmName).Value & ".jpg"
                KpBackScreen1.ProgBar.Visible = True
                ' Progress restarts from 0 for consumed rows. With 2 rows it shows 0 and then 50.
                KpBackScreen1.ProgBar.Value = (Cnt_Grid * 100) / Cnt_Grid1
                Application.DoEvents()

                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(Cnt_Grid).ItemAliasName
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(Cnt_Grid).ItemAlias
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(Cnt_Grid).AccPostName_name
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(Cnt_Grid).ItemPriceCategory
                ' The item group is looked up through the parent group code, as for item rows.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(Cnt_Grid).ItemCode))
                ' The same sign rule as the item grid: negated free quantities for the first group
                ' of voucher types, stored values for the second.
                If InventryVchtype = GlobalConstant.mdlpr.SalesInvoice Or InventryVchtype = GlobalConstant.mdlpr.PickList Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.MaterialIssue Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.JobWorkIssue Or InventryVchtype = GlobalConstant.mdlpr.DebitNote Then
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(Cnt_Grid).FreeMU * -1
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(Cnt_Grid).FreeMU * -1
                ElseIf InventryVchtype = GlobalConstant.mdlpr.PurchaseInvoice Or InventryVchtype = GlobalConstant.mdlpr.ExciseInvoice Or InventryVchtype = GlobalConstant.mdlpr.Receipt Or InventryVchtype = GlobalConstant.mdlpr.DeliveryNote Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturnNote Or InventryVchtype = GlobalConstant.mdlpr.PurchaseChallan Or InventryVchtype = GlobalConstant.mdlpr.MaterialReceipt Or InventryVchtype = GlobalConstant.mdlpr.JobWorkReceipt Or InventryVchtype = GlobalConstant.mdlpr.CreditNote Then
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(Cnt_Grid).FreeMU
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(Cnt_Grid).FreeMU

                End If

                ' Conversion factors use the alternate-unit and sub-unit decimals.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(Cnt_Grid).ListPriceAllUnit
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(Cnt_Grid).RatePerUnit

                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(Cnt_Grid).BCN
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(Cnt_Grid).Para1 : KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(Cnt_Grid).Para2
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(Cnt_Grid).Para3 : KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(Cnt_Grid).Para4
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(Cnt_Grid).Para5
                If InventryVchtype = GlobalConstant.mdlpr.SalesInvoice Or InventryVchtype = GlobalConstant.mdlpr.PickList Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.MaterialIssue Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.JobWorkIssue Or InventryVchtype = GlobalConstant.mdlpr.DebitNote Then
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)

                ElseIf InventryVchtype = GlobalConstant.mdlpr.PurchaseInvoice Or InventryVchtype = GlobalConstant.mdlpr.ExciseInvoice Or InventryVchtype = GlobalConstant.mdlpr.Receipt Or InventryVchtype = GlobalConstant.mdlpr.DeliveryNote Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturnNote Or InventryVchtype = GlobalConstant.mdlpr.PurchaseChallan Or InventryVchtype = GlobalConstant.mdlpr.MaterialReceipt Or InventryVchtype = GlobalConstant.mdlpr.JobWorkReceipt Or InventryVchtype = GlobalConstant.mdlpr.CreditNote Then

                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)

                End If
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(Cnt_Grid).ConFTypeSU
                If InventryVchtype = GlobalConstant.mdlpr.SalesInvoice Or InventryVchtype = GlobalConstant.mdlpr.PickList Or InventryVchtype = GlobalConstant.mdlpr.MaterialIssue Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.JobWorkIssue Or InventryVchtype = GlobalConstant.mdlpr.DebitNote Then
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = GlobalConstant.mdlpr.PurchaseInvoice Or InventryVchtype = GlobalConstant.mdlpr.ExciseInvoice Or InventryVchtype = GlobalConstant.mdlpr.Receipt Or InventryVchtype = GlobalConstant.mdlpr.DeliveryNote Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturnNote Or InventryVchtype = GlobalConstant.mdlpr.PurchaseChallan Or InventryVchtype = GlobalConstant.mdlpr.MaterialReceipt Or InventryVchtype = GlobalConstant.mdlpr.JobWorkReceipt Or InventryVchtype = GlobalConstant.mdlpr.CreditNote Then
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                ' Main-unit list price and net price use the item price decimals.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)

                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ' Unlike the item grid, the Unit cell keeps the stored unit name. It is forced to
                ' the main unit only for the "Against Work Order" caption.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(Cnt_Grid).GrdTag_UnitName
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(Cnt_Grid).MainUnitName
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(Cnt_Grid).AltUnitName
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(Cnt_Grid).SubUnitName
                If txtType2.TextBox1.Text = "Against Work Order" Then KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value
                ' Qty takes the stored quantity matching the Unit cell: main, then alternate, then
                ' sub. GoTo skips the remaining tests after a match. The free quantity is negated
                ' for this group.
                If InventryVchtype = GlobalConstant.mdlpr.SalesInvoice Or InventryVchtype = GlobalConstant.mdlpr.PickList Or InventryVchtype = GlobalConstant.mdlpr.MaterialIssue Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.JobWorkIssue Or InventryVchtype = GlobalConstant.mdlpr.DebitNote Then
                    If KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value Then KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal) : GoTo QtySetConsumed
                    If KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltUnit).Value Then KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal) : GoTo QtySetConsumed
                    If KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubUnit).Value Then KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
QtySetConsumed:     KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).FreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(Cnt_Grid).FreeUnitName

                ElseIf InventryVchtype = GlobalConstant.mdlpr.PurchaseInvoice Or InventryVchtype = GlobalConstant.mdlpr.ExciseInvoice Or InventryVchtype = GlobalConstant.mdlpr.Receipt Or InventryVchtype = GlobalConstant.mdlpr.DeliveryNote Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturnNote Or InventryVchtype = GlobalConstant.mdlpr.PurchaseChallan Or InventryVchtype = GlobalConstant.mdlpr.MaterialReceipt Or InventryVchtype = GlobalConstant.mdlpr.JobWorkReceipt Or InventryVchtype = GlobalConstant.mdlpr.CreditNote Then
                    ' The second group picks Qty the same way and keeps the stored sign of the
                    ' free quantity.
                    If KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value Then KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal) : GoTo QtySet1Consumed
                    If KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltUnit).Value Then KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal) : GoTo QtySet1Consumed
                    If KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubUnit).Value Then KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
QtySet1Consumed:    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(Cnt_Grid).FreeUnitName

                End If

                ' The conversion labels follow the same type codes as the item grid. With
                ' alternate Box and main Pcs, type 0 shows "Box/Pcs".
                If vchData.GridInfoConsumed(Cnt_Grid).ConFTypeAU = 0 Then KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value
                If vchData.GridInfoConsumed(Cnt_Grid).ConFTypeAU = 1 Then KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltUnit).Value
                If vchData.GridInfoConsumed(Cnt_Grid).ConFTypeSU = 0 Then KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltUnit).Value
                If vchData.GridInfoConsumed(Cnt_Grid).ConFTypeSU = 1 Then KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubUnit).Value
                If vchData.GridInfoConsumed(Cnt_Grid).ConFTypeSU = 2 Then KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value
                If vchData.GridInfoConsumed(Cnt_Grid).ConFTypeSU = 3 Then KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubUnit).Value
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(Cnt_Grid).ItemDisStrature
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(Cnt_Grid).ItemMarkStrature

                ' Material centre name for the consumed row.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(Cnt_Grid).MatCentName

                ' The add-field details are read with the consumed row index from the same array
                ' the item rows use.
                If IsArray(udtAddFieldMultiple_Details(Cnt_Grid).Info) Then
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(Cnt_Grid).Info(0).AddfldNumber1
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(Cnt_Grid).Info(0).AddfldNumber2
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(Cnt_Grid).Info(0).AddfldNumber3

                End If

                ' Final formatted free quantities, with the sign rule by voucher type.
                If InventryVchtype = GlobalConstant.mdlpr.SalesInvoice Or InventryVchtype = GlobalConstant.mdlpr.PickList Or InventryVchtype = GlobalConstant.mdlpr.MaterialIssue Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.JobWorkIssue Or InventryVchtype = GlobalConstant.mdlpr.DebitNote Then
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).FreeMU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)

                ElseIf InventryVchtype = GlobalConstant.mdlpr.PurchaseInvoice Or InventryVchtype = GlobalConstant.mdlpr.ExciseInvoice Or InventryVchtype = GlobalConstant.mdlpr.Receipt Or InventryVchtype = GlobalConstant.mdlpr.DeliveryNote Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturnNote Or InventryVchtype = GlobalConstant.mdlpr.PurchaseChallan Or InventryVchtype = GlobalConstant.mdlpr.MaterialReceipt Or InventryVchtype = GlobalConstant.mdlpr.JobWorkReceipt Or InventryVchtype = GlobalConstant.mdlpr.CreditNote Then

                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(Cnt_Grid).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                ' tmpUdtVchInfo is indexed by the consumed row number, the same index space the
                ' item rows used above.
                tmpUdtVchInfo(Cnt_Grid).AddFld = vchData.GridInfoConsumed(Cnt_Grid).AddFld
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc1
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc2
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc3
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc4
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc5
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc6
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc7
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc8
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc9
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc10
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc11
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc12
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc13
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc14
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc15
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc16
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc17
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc18
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc19
                tmpUdtVchInfo(Cnt_Grid).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(Cnt_Grid).Desc20

                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(Cnt_Grid).Para1 : KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(Cnt_Grid).Para2
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(Cnt_Grid).Para3 : KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(Cnt_Grid).Para4
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(Cnt_Grid).Para5
                ' Net amount uses the currency decimal setting. The GST values below use a fixed
                ' two decimals.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).IGSTPer, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).CGSTPer, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).SGSTPer, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).SGSTAmt, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).ListPriceAU, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).ListPriceSU, 2)

                ' The five discount rates are written before discountDecimalsetting runs for this
                ' row index.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Discount1, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Discount2, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Discount3, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Discount4, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Discount5, 2)
                discountDecimalsetting(Cnt_Grid)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

                ' Discount amounts and markups are copied, and the markup rates use the item
                ' discount price decimals.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).DisAmt1, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).DisAmt2, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).DisAmt3, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).DisAmt4, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).DisAmt5, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Markamt1, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Markamt2, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Markamt3, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Markamt4, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).Markamt5, 2)
                ' As in the item grid, these formatted totals are later replaced by the raw
                ' values.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).TotalDiscount, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).TotalMarkup, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).SGSTAmt, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).ItemMRP, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(Cnt_Grid).PerUnitSelectionName

                ' For consumed rows the rate is formatted as currency to 2 places, while item rows
                ' use the item price decimals. All three unit checks are tested
                ' here, so a later match wins.
                If KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MainUnit).Value Then KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceMU).Value, 2)
                If KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AltUnit).Value Then KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceAU).Value, 2)
                If KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SubUnit).Value Then KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceSU).Value, 2)
                ' Net prices per unit use the item price decimals.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                ' Total discount, after-discount amount and total markup are written raw.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(Cnt_Grid).TotalDiscount
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(Cnt_Grid).AfterDiscount
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(Cnt_Grid).TotalMarkup
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(Cnt_Grid).AmtBeforeTax, 2)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(Cnt_Grid).TaxAmt
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(Cnt_Grid).HSNCode
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(Cnt_Grid).TaxType
                ' Salesman name, mode, percent, amount and applied flag for three slots.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(Cnt_Grid).Saleman1
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(Cnt_Grid).Saleman2
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(Cnt_Grid).Saleman3
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(Cnt_Grid).SalemanMode1
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(Cnt_Grid).SalemanMode2
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(Cnt_Grid).SalemanMode3
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(Cnt_Grid).SalemanPer1
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(Cnt_Grid).SalemanPer2
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(Cnt_Grid).SalemanPer3
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(Cnt_Grid).SalemanAmt1
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(Cnt_Grid).SalemanAmt2
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(Cnt_Grid).SalemanAmt3
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(Cnt_Grid).SpcSalemanApplied1
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(Cnt_Grid).SpcSalemanApplied2
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(Cnt_Grid).SpcSalemanApplied3

                ' The tax-type label again comes from udtInventryGridDetails at the consumed
                ' index, replacing the raw value for codes 0 to 4.
                If udtInventryGridDetails(Cnt_Grid).TaxType = 0 Then
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_TaxType).Value = "Exempt"
                ElseIf udtInventryGridDetails(Cnt_Grid).TaxType = 1 Then
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_TaxType).Value = "Zero Rated"
                ElseIf udtInventryGridDetails(Cnt_Grid).TaxType = 2 Then
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_TaxType).Value = "Nil Rated"
                ElseIf udtInventryGridDetails(Cnt_Grid).TaxType = 3 Then
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_TaxType).Value = "Non GST"
                ElseIf udtInventryGridDetails(Cnt_Grid).TaxType = 4 Then
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_TaxType).Value = "Taxable"
                End If


                ' The multi-currency fields come from udtInventryGridDetails at the same index.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(Cnt_Grid).AmtBeforTax_MultiCurr
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(Cnt_Grid).IGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(Cnt_Grid).CessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(Cnt_Grid).ACessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(Cnt_Grid).CGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(Cnt_Grid).SGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(Cnt_Grid).TaxAmt_MultiCurr
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(Cnt_Grid).NetAmt_MultiCurr
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(Cnt_Grid).CurrencyCode
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(Cnt_Grid).CurrencyRate

                ' Discount and markup accounts and amounts for five slots each, copied raw.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(Cnt_Grid).DiscountAccount1
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(Cnt_Grid).DiscountAccount2
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(Cnt_Grid).DiscountAccount3
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(Cnt_Grid).DiscountAccount4
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(Cnt_Grid).DiscountAccount5
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(Cnt_Grid).MarkupAccount1
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(Cnt_Grid).MarkupAccount2
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(Cnt_Grid).MarkupAccount3
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(Cnt_Grid).MarkupAccount4
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(Cnt_Grid).MarkupAccount5
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(Cnt_Grid).DiscountAmount1
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(Cnt_Grid).DiscountAmount2
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(Cnt_Grid).DiscountAmount3
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(Cnt_Grid).DiscountAmount4
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(Cnt_Grid).DiscountAmount5
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(Cnt_Grid).MarkupAmount1
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(Cnt_Grid).MarkupAmount2
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(Cnt_Grid).MarkupAmount3
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(Cnt_Grid).MarkupAmount4
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(Cnt_Grid).MarkupAmount5
                ' The tax categories and posting accounts are carried over. The consumed grid gets
                ' no cess posting cells.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(Cnt_Grid).ItemOrginalTaxCategory_IGST
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(Cnt_Grid).ItemOrginalTaxCategory_CGST
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(Cnt_Grid).ItemOrginalTaxCategory_SGST
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(Cnt_Grid).AccPostTax_IGST
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(Cnt_Grid).AccPostTax_CGST
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(Cnt_Grid).AccPostTax_SGST
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(Cnt_Grid).ItemAfterBSundryAdjustment
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(Cnt_Grid).ItemMultiPriceLst
                ' The price-list name is filled for the same pending types as in the item grid.
                ' A stored -10 marker reads as list 0, as for item rows.
                If Not txtType2.TextBox1.Text = "Against Work Order" And Not txtType2.TextBox1.Text = "Against Requisition" And Not txtType2.TextBox1.Text = "Against Indent" And Not txtType2.TextBox1.Text = "Against Production Order" And Not txtType2.TextBox1.Text = "Against Requisition" And Not txtType2.TextBox1.Text = "Job Order" Then
                    If vchData.GridInfoConsumed(Cnt_Grid).ItemMultiPriceLst = -10 Then vchData.GridInfoConsumed(Cnt_Grid).ItemMultiPriceLst = 0
                    If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(Cnt_Grid).ItemMultiPriceLst Then txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(Cnt_Grid).ItemMultiPriceLst : KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(Cnt_Grid).ItemMultiPriceLst : KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
                ' For IC system vouchers against an indent, the consumed row's list price becomes
                ' its item costing for the row's Qty, and net price follows at two decimals.
                If InventryVchtype = GlobalConstant.mdlpr.IC_System And txtType2.TextBox1.Text = "Against Indent" Then

                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(Cnt_Grid).ItemCode, vchData.GridInfoConsumed(Cnt_Grid).MatCentCode, vchData.VchDate, KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_Qty).Value, 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ListPriceMU).Value, 2)

                    ' The recalculation is called with row 0 and False as its arguments.
                    GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                End If


                ' Credit days go through Val, while the notional amount and percent go through
                ' CDbl.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(Cnt_Grid).GrdTag_RefGrpName
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(Cnt_Grid).GrdTag_RefGrpCreditDays)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(Cnt_Grid).NotionalAmt)
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(Cnt_Grid).NotionalPer)

                ' The item serial number ties the row to its source line.
                KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(Cnt_Grid).ItemSerialNo


                ' Consumed rows use tran2 serial numbers offset by 1000, so consumed row 0 is SrNo
                ' 1000. The recordset shows whether that row already exists for this FormID.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & Cnt_Grid + 1000, 1)

                ' The tran2 row is inserted only when missing, so a reload reuses it, and the
                ' updates below always have a row to change.
                If rss_vchData2.RecordCount = 0 Then
                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & Cnt_Grid + 1000 & " )"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
                ' This update has no SrNo filter and clears BSunOtherNature on every tran2 row of
                ' this FormID, including item rows.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


                ' The account post name is turned back into a code through MasterName2Code and
                ' written twice. The per-unit, unit and free-unit selections are all set to the
                ' main unit code.
                tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AccountPost).Value, 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(GrdTag_AccountPost).Value, 2, 0) & ", SubUnit = " & vchData.GridInfoConsumed(Cnt_Grid).SubUnit & ", AltUnit = " & vchData.GridInfoConsumed(Cnt_Grid).AltUnit & ", MainUnit = " & vchData.GridInfoConsumed(Cnt_Grid).MainUnit & ", PerUnitSelection = " & vchData.GridInfoConsumed(Cnt_Grid).MainUnit & ", UnitSelection = " & vchData.GridInfoConsumed(Cnt_Grid).MainUnit & ", FreeUnit = " & vchData.GridInfoConsumed(Cnt_Grid).MainUnit & ", MatCentCode = " & vchData.GridInfoConsumed(Cnt_Grid).MatCentCode & " where SrNo = " & Cnt_Grid + 1000 & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' The notional calculation basis comes from the shared GlobalTmpNotionalCalOn
                ' value.
                tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & Cnt_Grid + 1000 & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Runs after the tran2 row has been prepared, so the row settings can use it.
                UpdateRowSetting_Consumed(Cnt_Grid, GrdTag_ItmName, 0)

                InsertModifyGridAddFeildChanges(Cnt_Grid)
                ' Selecting this row makes CurrentRow.Index equal Cnt_Grid for the bin statements
                ' below.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(Cnt_Grid).Cells(0)

                ' Consumed bin records use GridSrNo index + 1001, so consumed row 0 is 1001. Item
                ' rows start at 1, so the two ranges stay apart for up to 1000 item rows.
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)
                ' The same bin choice as for item rows: the material centre's default bin when the
                ' second material-centre field is hidden, otherwise the party's.
                If txtMatCent2.Visible = False Then

                    ' The quantities include free quantities, and net amount fills three columns.
                    ' The consumed quantity cells must hold numeric text for CDbl.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

                Else
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

                End If
            Next
            Cnt_Grid2 = 0

            ' A second pass recalculates every filled consumed row. It runs only after all
            ' consumed rows and their tran2 and bin records exist.
            For Cnt_GridBsundry = 0 To 999

                Cnt_Grid2 = Cnt_GridBsundry

                ' Stops at the first row with no item name in the grid or an ItemCode of 0 in the
                ' data.
                If KpGridConsumed.Grid.Rows(Cnt_GridBsundry).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
                If vchData.GridInfoConsumed(Cnt_GridBsundry).ItemCode = 0 Then Exit For

                ' Each row is recalculated as if its main quantity had changed, and its row
                ' settings are refreshed afterwards.
                GridEditCalculate_Consumed(GrdTag_MainQty, Cnt_Grid2, True)

                UpdateRowSetting_Consumed(Cnt_Grid2, GrdTag_ItmName, 0)
            Next


        End If


        ' The totals labels follow the same voucher-type groups as the grids. The first group
        ' shows quantity totals negated.
        If InventryVchtype = GlobalConstant.mdlpr.SalesInvoice Or InventryVchtype = GlobalConstant.mdlpr.PickList Or InventryVchtype = GlobalConstant.mdlpr.MaterialIssue Or InventryVchtype = GlobalConstant.mdlpr.Delivery Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturn Or InventryVchtype = GlobalConstant.mdlpr.IC_System Or InventryVchtype = GlobalConstant.mdlpr.Challan Or InventryVchtype = GlobalConstant.mdlpr.JobWorkIssue Or InventryVchtype = GlobalConstant.mdlpr.DebitNote Then
            ' With a stored total of -10, the label shows 10 at the quantity decimal setting.
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)

            ' When free quantity is enabled, the label becomes "quantity+free". Totals of -10 and
            ' -2 show as "10+2".
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)

            ' The combined unit label is hidden first and shown only when alternate units are
            ' enabled.
            lblAllQty.Visible = False
            ' With alternate units on and sub units off, only the alternate total is shown, as
            ' "(AU: n)".
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If

            ' With both alternate and sub units on, the label shows both totals, each with its own
            ' decimal setting.
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * -1, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
            ' The amount total is not negated for either group.
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

        ElseIf InventryVchtype = GlobalConstant.mdlpr.PurchaseInvoice Or InventryVchtype = GlobalConstant.mdlpr.ExciseInvoice Or InventryVchtype = GlobalConstant.mdlpr.Receipt Or InventryVchtype = GlobalConstant.mdlpr.DeliveryNote Or InventryVchtype = GlobalConstant.mdlpr.DeliveryReturnNote Or InventryVchtype = GlobalConstant.mdlpr.PurchaseChallan Or InventryVchtype = GlobalConstant.mdlpr.MaterialReceipt Or InventryVchtype = GlobalConstant.mdlpr.JobWorkReceipt Or InventryVchtype = GlobalConstant.mdlpr.CreditNote Then
            ' The second group shows quantity totals with their stored sign.
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal)

            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)

            ' The same rules as above for the combined unit label, without negation.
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


        ' The net total label is set for every voucher type, including types in neither group.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

    End Sub
End Class
