' Fills this voucher form from the pending reference rows of source vouchers whose codes arrive as
' a comma-separated list. The method keeps only the numeric codes and picks one of several
' branches by reference type, voucher type and config flags. Every branch runs the same VchItemRef
' query, gathers the matching refcodes into a comma list and hands it to
' MasterStuctures.LoadPendingSaleInvVch_ref_Others. The returned header and grid data are copied
' into the shared vchData structure and then onto the item grid, the bill sundry grid and, when
' present, the consumed-items grid, with free quantities and totals sign-flipped for one list of
' voucher types. Each item and consumed row is also written to the temporary VchBinItem table, and
' consumed rows to tran2, all keyed by FormID, before the recalculation helpers run and the total
' labels are set.
Imports ADODB
Imports GALRAZO
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads pending reference data for the vouchers in PendingVchCode into the form.
    ''' PendingVchCode is a comma-separated list of voucher codes. PendingRefCode is ByRef and is
    ''' overwritten with the refcode list built here, so the caller can read that list back after
    ''' the call; the value it held on entry is replaced whenever a branch runs, and kept when none
    ''' does. The method returns nothing: it works only through form-level state, namely vchData,
    ''' the three grids, the labels and the temp tables keyed by FormID.
    ''' </summary>
    Private Sub LoadPendingVchData_2feb(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")
        Dim tmpVchCode() As String
        ' Split does not trim, so spaces around codes survive here and are removed in the loop
        ' below. An empty PendingVchCode gives a single empty element, which fails the parse and
        ' is dropped.
        tmpVchCode = Split(PendingVchCode, ",")
        Dim tmpPendingItemSrno() As String
        tmpPendingItemSrno = Split(PendingItemSrno, ",")

        ' Rebuilt voucher code list that holds only entries that parse as Long, joined again with
        ' commas. It is the only form of the caller's codes that reaches the SQL text. Example:
        ' "12, 7,abc,,30" splits into "12", " 7", "abc", "" and "30"; trimming and parsing keep
        ' 12, 7 and 30, which gives "12,7,30".
        Dim SafeVchCode As String = ""
        Dim tmpCodeValue As Long
        For Each tmpCode As String In tmpVchCode
            ' Trim removes the spaces that Split leaves behind. TryParse also rejects values
            ' outside the Long range. The parsed number, not the raw text, is appended, so "007"
            ' is written as 7.
            If Long.TryParse(Trim(tmpCode), tmpCodeValue) Then
                ' A comma goes in before every kept entry except the first. The list therefore
                ' never starts or ends with a comma, and a skipped entry leaves no empty slot.
                If SafeVchCode <> "" Then SafeVchCode = SafeVchCode & ","
                SafeVchCode = SafeVchCode & tmpCodeValue
            End If
        Next

        ' J and K hold the filled row counts of the item and consumed arrays for the progress bar.
        ' i is reused by the item, bill sundry and consumed loops.
        Dim i As Integer
        Dim J As Integer
        Dim K As Integer
        ' Receives the header and grid data from LoadPendingSaleInvVch_ref_Others. Everything
        ' copied into vchData and the grids after the branches comes from this value.
        Dim UdtTranSaleVchHeaderDetails As GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails

        Dim rsTemp As New ADODB.Recordset
        rsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Dim SQL_Vchdetails As String

        ' The branches test their conditions in order, and only the first that holds runs. Each
        ' branch builds the same query text, runs it, builds PendingRefCode the same way and makes
        ' the same loader call; they differ only in the condition that selects them.
        ' vchData.RectypeAdjustID is written into the rectype filter in every case. If no
        ' condition holds, no query runs, PendingRefCode keeps its incoming value, and
        ' UdtTranSaleVchHeaderDetails keeps its default value for the copies that follow.
        If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = False And vchData.RectypeAdjustID = 3 Then
            ' The inner query takes VchItemRef rows with this rectype and a method other than 3
            ' whose refcode appears on some row of the given vouchers, and sums MainQty, AltQty
            ' and SubQty per refcode, v6 and itemsrno. For each refcode, the scalar subqueries
            ' read the method = 1 row for a unit price (amount / MainQty), its vchcode, ItemSrno
            ' and ParaItemSrno. Each refcode therefore needs at most one method = 1 row, because a
            ' scalar subquery may return only one value.
            SQL_Vchdetails = "select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( " &
            "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
            "(Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, " &
            "(Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , " &
            "(Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " &
            "(Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno " &
            "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref " &
            "where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno"
            ' The outer query totals the inner sums again per refcode, v6 and the looked-up
            ' columns. It keeps only groups whose main quantity total is above zero and sorts them
            ' by source voucher, item serial and para serial. Example: a refcode whose rows carry
            ' 10, -4 and -6 main units totals 0 and is left out; one with 10 and -4 totals 6 and
            ' is kept.
            rsTemp = C_EQ.RunSqlQueryReturn(SQL_Vchdetails, 1)
            ' The list starts with -11, so it is never empty, even when the recordset has no rows
            ' and EOF is true at once. Each refcode is then appended after a comma in the query's
            ' sort order. Example: rows with refcode 501 and 502 give "-11,501,502".
            PendingRefCode = "-11"
            ' Only the refcode column is read here. The other selected columns decide which rows
            ' appear and in what order, but their values are not used.
            While rsTemp.EOF = False
                PendingRefCode = PendingRefCode & "," & (rsTemp.Fields("refcode").Value)
                rsTemp.MoveNext()
            End While
            ' The refcode list goes to the loader together with the voucher type, ModVchCode, the
            ' adjust ID and FormID. Its result supplies the grids, the bill sundries, the sale
            ' type, MatCent and the billing details that are read after the branches.
            UdtTranSaleVchHeaderDetails = MasterStuctures.LoadPendingSaleInvVch_ref_Others("", InventryVchtype, ModVchCode, vchData.RectypeAdjustID, "", PendingRefCode, "", FormID)
        ElseIf GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = False And vchData.RectypeAdjustID = 16 Then
            SQL_Vchdetails = "select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( " &
            "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
            "(Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, " &
            "(Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , " &
            "(Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " &
            "(Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno " &
            "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref " &
            "where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno"
            ' Same run, refcode list and loader call as the first branch. The rectype filter
            ' carries 16 here.
            rsTemp = C_EQ.RunSqlQueryReturn(SQL_Vchdetails, 1)
            PendingRefCode = "-11"
            While rsTemp.EOF = False
                PendingRefCode = PendingRefCode & "," & (rsTemp.Fields("refcode").Value)
                rsTemp.MoveNext()
            End While
            UdtTranSaleVchHeaderDetails = MasterStuctures.LoadPendingSaleInvVch_ref_Others("", InventryVchtype, ModVchCode, vchData.RectypeAdjustID, "", PendingRefCode, "", FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 9 Or InventryVchtype = 3) Then
            SQL_Vchdetails = "select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( " &
            "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
            "(Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, " &
            "(Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , " &
            "(Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " &
            "(Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno " &
            "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref " &
            "where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno"
            rsTemp = C_EQ.RunSqlQueryReturn(SQL_Vchdetails, 1)
            PendingRefCode = "-11"
            While rsTemp.EOF = False
                PendingRefCode = PendingRefCode & "," & (rsTemp.Fields("refcode").Value)
                rsTemp.MoveNext()
            End While
            UdtTranSaleVchHeaderDetails = MasterStuctures.LoadPendingSaleInvVch_ref_Others("", InventryVchtype, ModVchCode, vchData.RectypeAdjustID, "", PendingRefCode, "", FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 2 Or InventryVchtype = 10) Then
            SQL_Vchdetails = "select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( " &
            "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
            "(Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, " &
            "(Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , " &
            "(Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " &
            "(Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno " &
            "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref " &
            "where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno"
            rsTemp = C_EQ.RunSqlQueryReturn(SQL_Vchdetails, 1)
            PendingRefCode = "-11"
            While rsTemp.EOF = False
                PendingRefCode = PendingRefCode & "," & (rsTemp.Fields("refcode").Value)
                rsTemp.MoveNext()
            End While
            UdtTranSaleVchHeaderDetails = MasterStuctures.LoadPendingSaleInvVch_ref_Others("", InventryVchtype, ModVchCode, vchData.RectypeAdjustID, "", PendingRefCode, "", FormID)
        ElseIf vchData.RectypeAdjustID = 1 And GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnablePendingSaleQuotation = False Then
            SQL_Vchdetails = "select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( " &
            "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
            "(Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, " &
            "(Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , " &
            "(Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " &
            "(Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno " &
            "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref " &
            "where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno"
            rsTemp = C_EQ.RunSqlQueryReturn(SQL_Vchdetails, 1)
            PendingRefCode = "-11"
            While rsTemp.EOF = False
                PendingRefCode = PendingRefCode & "," & (rsTemp.Fields("refcode").Value)
                rsTemp.MoveNext()
            End While
            UdtTranSaleVchHeaderDetails = MasterStuctures.LoadPendingSaleInvVch_ref_Others("", InventryVchtype, ModVchCode, vchData.RectypeAdjustID, "", PendingRefCode, "", FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 9 Or InventryVchtype = 3) Then
            SQL_Vchdetails = "select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( " &
            "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
            "(Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, " &
            "(Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , " &
            "(Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " &
            "(Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno " &
            "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref " &
            "where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno"
            rsTemp = C_EQ.RunSqlQueryReturn(SQL_Vchdetails, 1)
            PendingRefCode = "-11"
            While rsTemp.EOF = False
                PendingRefCode = PendingRefCode & "," & (rsTemp.Fields("refcode").Value)
                rsTemp.MoveNext()
            End While
            UdtTranSaleVchHeaderDetails = MasterStuctures.LoadPendingSaleInvVch_ref_Others("", InventryVchtype, ModVchCode, vchData.RectypeAdjustID, "", PendingRefCode, "", FormID)
        ElseIf GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePendingPurchOrder = False And vchData.RectypeAdjustID = 18 Then
            SQL_Vchdetails = "select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( " &
            "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
            "(Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, " &
            "(Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , " &
            "(Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " &
            "(Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno " &
            "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref " &
            "where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno"
            rsTemp = C_EQ.RunSqlQueryReturn(SQL_Vchdetails, 1)
            PendingRefCode = "-11"
            While rsTemp.EOF = False
                PendingRefCode = PendingRefCode & "," & (rsTemp.Fields("refcode").Value)
                rsTemp.MoveNext()
            End While
            UdtTranSaleVchHeaderDetails = MasterStuctures.LoadPendingSaleInvVch_ref_Others("", InventryVchtype, ModVchCode, vchData.RectypeAdjustID, "", PendingRefCode, "", FormID)
        ElseIf GlobalConstant.ConfInventoryVij.udtInvIndentDet.PendingChallanItemWise = False And vchData.RectypeAdjustID = 38 Then
            SQL_Vchdetails = "select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( " &
            "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
            "(Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, " &
            "(Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , " &
            "(Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " &
            "(Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno " &
            "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref " &
            "where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno"
            rsTemp = C_EQ.RunSqlQueryReturn(SQL_Vchdetails, 1)
            PendingRefCode = "-11"
            While rsTemp.EOF = False
                PendingRefCode = PendingRefCode & "," & (rsTemp.Fields("refcode").Value)
                rsTemp.MoveNext()
            End While
            UdtTranSaleVchHeaderDetails = MasterStuctures.LoadPendingSaleInvVch_ref_Others("", InventryVchtype, ModVchCode, vchData.RectypeAdjustID, "", PendingRefCode, "", FormID)
        ElseIf GlobalConstant.ConfInventoryVij.udtInvIndentDet.PendingChallanItemWise = False And (vchData.RectypeAdjustID = 38 Or vchData.RectypeAdjustID = 37) Then
            SQL_Vchdetails = "select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( " &
            "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
            "(Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, " &
            "(Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , " &
            "(Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " &
            "(Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno " &
            "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref " &
            "where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno"
            rsTemp = C_EQ.RunSqlQueryReturn(SQL_Vchdetails, 1)
            PendingRefCode = "-11"
            While rsTemp.EOF = False
                PendingRefCode = PendingRefCode & "," & (rsTemp.Fields("refcode").Value)
                rsTemp.MoveNext()
            End While
            UdtTranSaleVchHeaderDetails = MasterStuctures.LoadPendingSaleInvVch_ref_Others("", InventryVchtype, ModVchCode, vchData.RectypeAdjustID, "", PendingRefCode, "", FormID)
        ElseIf GlobalConstant.ConfInventoryVij.udtInvICSystemDet.ShowItemWisePendRef = False And vchData.RectypeAdjustID = 44 Then
            SQL_Vchdetails = "select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( " &
            "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
            "(Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, " &
            "(Select vchcode from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpVchode , " &
            "(Select ItemSrno from VchItemRef where    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " &
            "(Select ParaItemSrno from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpSrno " &
            "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref " &
            "where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno"
            rsTemp = C_EQ.RunSqlQueryReturn(SQL_Vchdetails, 1)
            PendingRefCode = "-11"
            While rsTemp.EOF = False
                PendingRefCode = PendingRefCode & "," & (rsTemp.Fields("refcode").Value)
                rsTemp.MoveNext()
            End While
            UdtTranSaleVchHeaderDetails = MasterStuctures.LoadPendingSaleInvVch_ref_Others("", InventryVchtype, ModVchCode, vchData.RectypeAdjustID, "", PendingRefCode, "", FormID)
        End If

        ' Doubles each single quote in FormID so the value stays one quoted literal in the
        ' VchBinItem and tran2 statements below. Every statement keyed by FormID uses this copy.
        Dim SafeFormID As String = Replace(FormID, "'", "''")

        ' The three grid arrays come from the loader's result. The loops below read them to fill
        ' the item, consumed and bill sundry grids. The price list step later in the method writes
        ' back into vchData.GridInfo and vchData.GridInfoConsumed.
        vchData.GridInfo = UdtTranSaleVchHeaderDetails.GridInfo
        vchData.GridInfoConsumed = UdtTranSaleVchHeaderDetails.GridInfoConsumed
        vchData.GridBSInfo = UdtTranSaleVchHeaderDetails.GridBSInfo

        ' Salesman slots 1 to 3 are filled from the form-level udtVchSalemanDetail, not from the
        ' loader's result. The voucher therefore carries the salesman settings already on the
        ' form.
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

        ' The sale type code comes from the loaded data. Its name is shown in txtSaleType, and
        ' STypes is reloaded for that code with 0 as the second argument, so later code that reads
        ' STypes sees the loaded sale type.
        vchData.SalePurType = UdtTranSaleVchHeaderDetails.SalePurType
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)
        ' MatCent is taken from the loaded header, and its name is shown through the same
        ' code-to-name lookup as the sale type.
        vchData.MatCent = UdtTranSaleVchHeaderDetails.MatCent
        txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(UdtTranSaleVchHeaderDetails.MatCent)

        ' Billing fields are copied one by one from the loaded header into vchData. The GST report
        ' copy below reads them back from vchData, so both structures end up with the same values.
        vchData.udtBillingDetail.AadharNo = UdtTranSaleVchHeaderDetails.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = UdtTranSaleVchHeaderDetails.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = UdtTranSaleVchHeaderDetails.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = UdtTranSaleVchHeaderDetails.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = UdtTranSaleVchHeaderDetails.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = UdtTranSaleVchHeaderDetails.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = UdtTranSaleVchHeaderDetails.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = UdtTranSaleVchHeaderDetails.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = UdtTranSaleVchHeaderDetails.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = UdtTranSaleVchHeaderDetails.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = UdtTranSaleVchHeaderDetails.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = UdtTranSaleVchHeaderDetails.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = UdtTranSaleVchHeaderDetails.udtBillingDetail.TypeDealer

        ' Mirrors the billing details into udtVchGSTReportDetail. It must run after the vchData
        ' copy above, because it reads from vchData.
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

        ' Counts the filled item rows. J stops at the first row whose ItemCode is 0, or reaches
        ' 1000 after a full pass. Example: four items at indexes 0 to 3 give J = 4. GridInfo must
        ' either have a zero ItemCode before its upper bound or hold at least 1000 entries,
        ' because the loop reads until one of these holds.
        For J = 0 To 999
            If vchData.GridInfo(J).ItemCode = 0 Then Exit For
        Next

        ' Fills one item grid row per loaded row and stops at the first ItemCode of 0. Grid row i
        ' is always filled from vchData.GridInfo(i). KpGridW1 must already have at least as many
        ' rows as there are loaded items, because rows are addressed by index.
        For i = 0 To 999

            If vchData.GridInfo(i).ItemCode = 0 Then Exit For
            ' The item name is written first because the picture path on the next lines is built
            ' from this cell.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value = vchData.GridInfo(i).ItemName
            ' Only the first row sets a picture. ItemImage and PictureBox1, when enabled, point at
            ' a .jpg inside ImgItmFolder named after the item. Example: an item named Bolt gives
            ' Bolt.jpg in that folder.
            If i = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            If i = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
            KpBackScreen1.ProgBar.Visible = True
            ' Progress is i * 100 / J. This loop stops on the same condition that J was counted
            ' with, so J is at least 1 whenever this line runs. Example: with J = 4, rows 0 to 3
            ' give 0, 25, 50 and 75.
            KpBackScreen1.ProgBar.Value = ((i * 100) / (J))
            ' Lets the form repaint the progress bar and handle pending messages between rows. Any
            ' user action handled here runs while the grid is only partly filled.
            Application.DoEvents()
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfo(i).ItemAliasName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Alias).Value = vchData.GridInfo(i).ItemAlias
            ' Holds the account post name. The consumed-grid code converts that name back into a
            ' code for tran2.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(i).AccPostName_name
            KpGridW1.Grid.Rows(i).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(i).ItemPriceCategory

            ' The group name is found in two steps: the item code is mapped to its parent group
            ' code, and that code is mapped to a name.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(i).ItemCode))

            ' For the voucher types in this first list, the stored free quantities are multiplied
            ' by -1 before display. The second list shows them as stored, and types in neither
            ' list leave these cells untouched. Example: a FreeMU of -5 is shown as 5 for the
            ' first list and -5 for the second. The formatted writes of FreeQty and FreeMU further
            ' down replace these raw values.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 _
                 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 _
                   Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(i).FreeMU * -1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(i).FreeMU * -1
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 _
                 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(i).FreeMU
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(i).FreeMU
            End If

            ' Conversion factors are formatted with the alt-unit and sub-unit decimal settings.
            ' ConFSU is written again a few lines below with the same setting.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(i).ListPriceAllUnit
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(i).RatePerUnit
            KpGridW1.Grid.Rows(i).Cells(GrdTag_BCN).Value = vchData.GridInfo(i).BCN

            ' The five Para cells are written here and again later in the row with the same
            ' values.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfo(i).Para1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfo(i).Para2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfo(i).Para3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfo(i).Para4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfo(i).Para5


            ' FreeAU follows the same sign rule as FreeMU. The block near the end of the row
            ' writes it again with the same rule and decimals.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 _
                 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 _
                 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(i).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            ' The raw ConFTypeSU code is written first. The unit label block below replaces it
            ' with text such as "BAG/KG" when the code is 0 to 3.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(i).ConFTypeSU

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 _
                Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 _
                 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If

            ' List and net prices use the item price decimal setting. The three quantities each
            ' use the decimal setting of their own unit.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            ' The unit cell first gets the loaded unit name and is then set to the main unit name.
            ' As a result, the quantity chosen below for both type lists is MainQty.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = vchData.GridInfo(i).GrdTag_UnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(i).MainUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(i).AltUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(i).SubUnitName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value

            ' The quantity cell is chosen by matching the unit name against the main, alt and sub
            ' unit names, in that order, each with its own decimal setting. FreeQty follows the
            ' sign rule of its type list, and the free unit name is copied as stored.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 _
                 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(i).FreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(i).FreeUnitName
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 _
                 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                If KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(i).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(i).FreeUnitName
            End If

            ' Conversion labels join unit names with a slash, in the order set by the type code.
            ' Example with main unit KG, alt unit BAG and sub unit PKT: ConFTypeAU 0 gives
            ' "BAG/KG" and 1 gives "KG/BAG"; ConFTypeSU 0 gives "PKT/BAG", 1 "BAG/PKT", 2 "PKT/KG"
            ' and 3 "KG/PKT". Any other code leaves the cell as it was.
            If vchData.GridInfo(i).ConFTypeAU = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfo(i).ConFTypeAU = 1 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 0 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 1 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 2 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            If vchData.GridInfo(i).ConFTypeSU = 3 Then KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value

            ' The discount and markup structure names are copied as stored. The MatCent name
            ' follows.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(i).ItemDisStrature
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(i).ItemMarkStrature

            KpGridW1.Grid.Rows(i).Cells(GrdTag_MC).Value = vchData.GridInfo(i).MatCentName

            ' The three additional-field numbers come from the first Info entry of the matching
            ' udtAddFieldMultiple_Details row. They are written only when that Info array has been
            ' allocated; otherwise the cells keep what they held.
            If IsArray(udtAddFieldMultiple_Details(i).Info) = True Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber3
            End If

            ' This is the final write of the three free-quantity cells, formatted with QtyDecimal
            ' and signed by the same two type lists. The VchBinItem insert reads these values back
            ' and adds them to the main quantities.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 _
                 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeMU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 _
                 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If

            ' The row's additional fields and its twenty description texts go into tmpUdtVchInfo
            ' at the same index as the grid row. ItemDesc must hold at least 20 entries, indexes 0
            ' to 19, for Desc1 to Desc20.
            tmpUdtVchInfo((i)).AddFld = vchData.GridInfo(i).AddFld
            tmpUdtVchInfo((i)).ItemDesc(0).DesciptionValue = vchData.GridInfo(i).Desc1
            tmpUdtVchInfo((i)).ItemDesc(1).DesciptionValue = vchData.GridInfo(i).Desc2
            tmpUdtVchInfo((i)).ItemDesc(2).DesciptionValue = vchData.GridInfo(i).Desc3
            tmpUdtVchInfo((i)).ItemDesc(3).DesciptionValue = vchData.GridInfo(i).Desc4
            tmpUdtVchInfo((i)).ItemDesc(4).DesciptionValue = vchData.GridInfo(i).Desc5
            tmpUdtVchInfo((i)).ItemDesc(5).DesciptionValue = vchData.GridInfo(i).Desc6
            tmpUdtVchInfo((i)).ItemDesc(6).DesciptionValue = vchData.GridInfo(i).Desc7
            tmpUdtVchInfo((i)).ItemDesc(7).DesciptionValue = vchData.GridInfo(i).Desc8
            tmpUdtVchInfo((i)).ItemDesc(8).DesciptionValue = vchData.GridInfo(i).Desc9
            tmpUdtVchInfo((i)).ItemDesc(9).DesciptionValue = vchData.GridInfo(i).Desc10

            tmpUdtVchInfo((i)).ItemDesc(10).DesciptionValue = vchData.GridInfo(i).Desc11
            tmpUdtVchInfo((i)).ItemDesc(11).DesciptionValue = vchData.GridInfo(i).Desc12
            tmpUdtVchInfo((i)).ItemDesc(12).DesciptionValue = vchData.GridInfo(i).Desc13
            tmpUdtVchInfo((i)).ItemDesc(13).DesciptionValue = vchData.GridInfo(i).Desc14
            tmpUdtVchInfo((i)).ItemDesc(14).DesciptionValue = vchData.GridInfo(i).Desc15
            tmpUdtVchInfo((i)).ItemDesc(15).DesciptionValue = vchData.GridInfo(i).Desc16
            tmpUdtVchInfo((i)).ItemDesc(16).DesciptionValue = vchData.GridInfo(i).Desc17
            tmpUdtVchInfo((i)).ItemDesc(17).DesciptionValue = vchData.GridInfo(i).Desc18
            tmpUdtVchInfo((i)).ItemDesc(18).DesciptionValue = vchData.GridInfo(i).Desc19
            tmpUdtVchInfo((i)).ItemDesc(19).DesciptionValue = vchData.GridInfo(i).Desc20

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfo(i).Para1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfo(i).Para2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfo(i).Para3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfo(i).Para4
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfo(i).Para5

            ' Net amount uses the currency decimal setting. The GST percentages and amounts below
            ' use a fixed 2 places.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTPer, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTPer, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt, 2)


            ' The alt-unit and sub-unit list prices are formatted to 2 places. The rate-per-unit
            ' step below reads these cells back.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceAU, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(i).ListPriceSU, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount1, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount2, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount3, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount4, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(i).Discount5, 2)
            ' Runs for row i after its five discount cells have been written, so it sees the
            ' values just formatted.
            discountDecimalsetting(i)

            ' Markup percentages use the item discount price decimal setting. The same five cells
            ' are written again below with identical values.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            ' Discount and markup amounts, totals, tax amounts and MRP use 2 places. TotalDis and
            ' TotalMrk are replaced further down.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt1, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt2, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt3, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt4, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(i).DisAmt5, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt1, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt2, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt3, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt4, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(i).Markamt5, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(i).TotalDiscount, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(i).TotalMarkup, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).IGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).CGSTAmt, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(i).SGSTAmt, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(i).ItemMRP, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)


            ' Rate per unit is taken from the list price cell whose unit matches the per-unit
            ' selection, checked against main, alt and sub in turn and reformatted with
            ' ItemPriceDecimal. Example: if PerUnitSelection equals the alt unit name and
            ' ListPriceAU shows 12.50, RatePerUnit gets 12.50 at that precision. If no unit name
            ' matches, the raw value written earlier stays.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(i).PerUnitSelectionName
            If KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If

            ' Net prices for each unit use the item price decimal setting.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(i).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ' TotalDis and TotalMrk, formatted to 2 places above, are replaced here by the raw
            ' loaded values, so these cells end up unformatted. AfterDiscount and TaxAmt are also
            ' written raw.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(i).TotalDiscount
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(i).AfterDiscount

            KpGridW1.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(i).TotalMarkup
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(i).AmtBeforeTax, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(i).TaxAmt

            KpGridW1.Grid.Rows(i).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(i).HSNCode

            KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxType).Value = vchData.GridInfo(i).TaxType

            ' Per-row salesman names, modes, percentages, amounts and applied flags are copied as
            ' stored. The form-level salesman settings copied earlier are separate from these.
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

            ' The tax type text comes from udtInventryGridDetails(i), not from the loaded row.
            ' Codes 0 to 4 map to Exempt, Zero Rated, Nil Rated, Non GST and Taxable; any other
            ' code leaves the raw value written from vchData above.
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
            ' The multi-currency amounts, currency code and rate also come from the form-level
            ' udtInventryGridDetails(i), at the same index as the grid row.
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

            ' The discount and markup account names and amounts, the original tax categories and
            ' the tax posting accounts are copied as stored, without formatting.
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

            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_IGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_CGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(i).ItemOrginalTaxCategory_SGST

            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(i).AccPostTax_IGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(i).AccPostTax_CGST
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(i).AccPostTax_SGST

            KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(i).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(i).AccPostTaxableNameACess

            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(i).ItemAfterBSundryAdjustment

            ' The stored price list index is written first. The step below may replace it along
            ' with the price list name.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst

            ' Price list selection is skipped for the listed txtType2 modes. Otherwise, an index
            ' of -10, or any index when the price list has exactly one entry, becomes 0, and that
            ' 0 is saved back into vchData.GridInfo(i).
            If Not (Me.txtType2.TextBox1.Text = "Against Work Order") And Not (Me.txtType2.TextBox1.Text = "Against Requisition") And Not (Me.txtType2.TextBox1.Text = "Against Indent") And Not (Me.txtType2.TextBox1.Text = "Against Production Order") And Not (Me.txtType2.TextBox1.Text = "Against Requisition") And Not (Me.txtType2.TextBox1.Text = "Job Order") Then
                If Me.txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(i).ItemMultiPriceLst = -10 Then
                    vchData.GridInfo(i).ItemMultiPriceLst = 0
                End If
                ' When the index is below the entry count, that entry is selected in
                ' txtFindIDPostion, and its index and text go into the row. Example: with three
                ' entries and index 2, the third entry is selected and its text copied. The list
                ' box selection moves with each row, so after the loop it shows the last row's
                ' choice. An index at or past the count leaves both cells unchanged.
                If Me.txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(i).ItemMultiPriceLst Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(i).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(i).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If

            ' For voucher type 5 against an indent, the main-unit list price is replaced by the
            ' cost from C_MS.ItemCosting for the item, its MatCent code, the voucher date and the
            ' row quantity. The Qty cell must hold numeric text for CDbl. NetPriceAllUnit copies
            ' the cost at 2 places, and GridCellEditCalculate then recalculates row i from that
            ' price.
            If InventryVchtype = 5 And Me.txtType2.TextBox1.Text = "Against Indent" Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(i).ItemCode, vchData.GridInfo(i).MatCentCode, vchData.VchDate, CDbl(KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value), 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, 2)
                Call GridCellEditCalculate(GrdTag_ListPriceMU, i, True)
            End If

            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(i).GrdTag_RefGrpName
            ' Val reads leading digits and gives 0 for text that does not start with a number. So
            ' "30 days" becomes 30, and an empty value becomes 0.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(i).GrdTag_RefGrpCreditDays)

            ' CDbl needs numeric notional values. Text that cannot be converted raises an error at
            ' this point.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(i).NotionalAmt)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(i).NotionalPer)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(i).ItemSerialNo


            ' These helpers run only after all cells of the row are filled, so whatever they read
            ' from the grid sees the loaded values. The totals label update runs once per row, and
            ' the last call covers every row.
            Call Update_GridValues(i, GrdTag_Qty, False, True, True, False)

            Call InsertModifyGridAddFeildChanges((i))
            Call UpdateFormTotalLabel(True)
            Call UpdateGSTSetting(i, 0, False)
            ' Making row i current sets CurrentRow.Index to i. The bin statements below use that
            ' index for both the grid serial and the vchData index.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(i).Cells(0)
            ' The delete before the insert keeps a single VchBinItem row per FormID and grid
            ' serial, so loading the same form again does not stack rows. Item rows use serial i +
            ' 1, so row 0 is 1. Consumed rows start at 1001, so the two ranges do not meet while
            ' the item grid holds at most 1000 rows.
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & SafeFormID & "' and   GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)
            ' The values are positional: FormID, grid serial, 1, item code, MatCent code, the
            ' C_MS.MasterMC2BinDefCode result for that MatCent twice, the three quantities with
            ' free added, NetAmt three times, then 0 and 0. When txtMatCent2 is visible, the
            ' second bin code is looked up from vchData.Party instead.
            If txtMatCent2.Visible = False Then
                ' Each quantity is the displayed cell read back with CDbl plus its free cell, so
                ' the sign rule applied for display carries into the table. Example: a MainQty of
                ' 10 and a FreeMU of 2 store 12.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES (" & _
                                            "'" & SafeFormID & "'" & "," & _
                                            KpGridW1.Grid.CurrentRow.Index + 1 & "," & _
                                            " 1" & "  ," & _
                                            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & _
                                            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & _
                                            C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                            C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                             CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & _
                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & _
                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES (" & _
                                            "'" & SafeFormID & "'" & "," & _
                                            KpGridW1.Grid.CurrentRow.Index + 1 & "," & _
                                            " 1" & "  ," & _
                                            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & _
                                            vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & _
                                            C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & _
                                            C_MS.MasterMC2BinDefCode(vchData.Party) & "," & _
                                             CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & _
                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & _
                                             CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & _
                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & _
                                            CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            End If
        Next


        ' Bill sundry rows are filled up to 100, stopping when the array is missing or at the
        ' first BSCode of 0. Row i of KpGridW2 is filled from vchData.GridBSInfo(i).
        For i = 0 To 99
            If IsNothing(vchData.GridBSInfo) = True Then Exit For
            If vchData.GridBSInfo(i).BSCode = 0 Then Exit For
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(i).BSundryName
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(i).Calculate
            ' The rate is formatted to 2 places. It is cleared below when the fed-as code matches
            ' none of the four known kinds.
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(i).Percentage, 2)
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(i).Calculate
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(i).BSType

            ' The amount uses the currency decimal setting. Both account post values are passed
            ' through the same 2-place currency formatter.
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(i).Amount, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(i).AccountPost, 2)

            KpGridW2.Grid.Rows(i).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(i).AccountPartyPost, 2)

            ' The fed-as code becomes a suffix: a percentage gives "%", and per main, alt or sub
            ' quantity give "/MU", "/AU" and "/SU". Any other code clears both the suffix and the
            ' rate.
            If vchData.GridBSInfo(i).BSPerRs = BSFedAs_Percentage Then
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "%"
            ElseIf vchData.GridBSInfo(i).BSPerRs = BSFedAs_PerMainQty Then
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/MU"
            ElseIf vchData.GridBSInfo(i).BSPerRs = BSFedAs_PerAltQty Then
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/AU"
            ElseIf vchData.GridBSInfo(i).BSPerRs = BSFedAs_PerSubQty Then
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = "/SU"
            Else
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSPerRs).Value = ""
                KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAtRate).Value = ""
            End If

            ' Multi-currency amount, currency code, rate and adjustment are copied as stored.
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(i).BS_MultiCurrency
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(i).BS_CurrCode
            KpGridW2.Grid.Rows(i).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(i).BS_CurrRate
            KpGridW2.Grid.Rows(i).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(i).BS_Adjustment

            ' Rows with BS_NonAffectiveNature 1 get a starred header, such as "3 *" for index 2.
            ' Other rows keep their header.
            If vchData.GridBSInfo(i).BS_NonAffectiveNature = 1 Then
                KpGridW2.Grid.Rows(i).HeaderCell.Value = CStr(i + 1) & " *"
            End If
        Next
        ' Runs once, after every bill sundry cell is in place and before the per-row updates
        ' below.
        Call CallCmdTaxF4click()

        ' A second pass over the same bill sundry rows, stopping on the same conditions as the
        ' fill loop. NewItemSkip_Function is set before each UpdateBSunRowSetting call on the
        ' amount column.
        For i = 0 To 99
            If IsNothing(vchData.GridBSInfo) = True Then Exit For
            If vchData.GridBSInfo(i).BSCode = 0 Then Exit For
            NewItemSkip_Function = True
            Call UpdateBSunRowSetting(i, GrdTag_BSAmount, True, True)
        Next i

        ' Consumed items are handled only when the loader supplied an array for them. K counts
        ' them the same way J counted items, and the progress bar restarts from 0 for this grid.
        If IsArray(vchData.GridInfoConsumed) = True Then
            For K = 0 To 999
                If vchData.GridInfoConsumed(K).ItemCode = 0 Then Exit For
            Next

            ' Fills KpGridConsumed row by row with the same formatting and sign rules as the item
            ' grid. Each row is also kept in tran2 at SrNo i + 1000 and in VchBinItem at serial i
            ' + 1001.
            For i = 0 To 999

                If vchData.GridInfoConsumed(i).ItemCode = 0 Then Exit For

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(i).ItemName

                ' The picture is set again from the first consumed row, replacing the one set from
                ' the item grid.
                If i = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
                If i = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItmName).Value & ".jpg"
                KpBackScreen1.ProgBar.Visible = True
                ' Uses K as the divisor. K is at least 1 here for the same reason J was in the
                ' item loop.
                KpBackScreen1.ProgBar.Value = ((i * 100) / (K))
                Application.DoEvents()
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(i).ItemAliasName

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(i).ItemAlias
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(i).AccPostName_name

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(i).ItemPriceCategory

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(i).ItemCode))

                ' Free quantities follow the same two type lists as in the item grid: the first
                ' list flips the sign, the second shows values as stored.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 _
                Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 _
                  Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(i).FreeMU * -1
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(i).FreeMU * -1
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 _
                     Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(i).FreeMU
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(i).FreeMU
                End If
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(i).ListPriceAllUnit

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(i).RatePerUnit
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(i).BCN

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(i).Para1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(i).Para2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(i).Para3
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(i).Para4
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(i).Para5

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 _
                     Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 _
                     Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(i).ConFTypeSU

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 _
                    Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 _
                     Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                ' The unit names are copied before the unit test below reads them.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(i).GrdTag_UnitName
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(i).MainUnitName
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(i).AltUnitName
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(i).SubUnitName

                ' Unlike the item grid, the unit cell keeps the loaded unit name unless txtType2
                ' is "Against Work Order". The quantity shown below can therefore be MainQty,
                ' AltQty or SubQty. If the unit name matches none of the three, Qty is left unset.
                If Me.txtType2.TextBox1.Text = "Against Work Order" Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 _
                     Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    If KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(i).FreeUnitName
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 _
                     Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    If KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(i).FreeUnitName
                End If

                ' Conversion labels are built from the unit names with the same code table as the
                ' item grid.
                If vchData.GridInfoConsumed(i).ConFTypeAU = 0 Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
                If vchData.GridInfoConsumed(i).ConFTypeAU = 1 Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
                If vchData.GridInfoConsumed(i).ConFTypeSU = 0 Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
                If vchData.GridInfoConsumed(i).ConFTypeSU = 1 Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
                If vchData.GridInfoConsumed(i).ConFTypeSU = 2 Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
                If vchData.GridInfoConsumed(i).ConFTypeSU = 3 Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(i).ItemDisStrature
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(i).ItemMarkStrature
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(i).MatCentName

                ' The additional-field details are read at index i, the same slots the item grid
                ' loop read for its row i.
                If IsArray(udtAddFieldMultiple_Details(i).Info) = True Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber1
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber2
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(i).Info(0).AddfldNumber3
                End If

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 _
                    Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeMU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeAU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeSU * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 _
                     Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(i).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                ' Writes tmpUdtVchInfo at index i, the same index the item grid loop used for its
                ' row i, so these values replace the ones stored for that item row.
                tmpUdtVchInfo((i)).AddFld = vchData.GridInfoConsumed(i).AddFld

                tmpUdtVchInfo((i)).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(i).Desc1
                tmpUdtVchInfo((i)).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(i).Desc2
                tmpUdtVchInfo((i)).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(i).Desc3
                tmpUdtVchInfo((i)).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(i).Desc4
                tmpUdtVchInfo((i)).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(i).Desc5
                tmpUdtVchInfo((i)).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(i).Desc6
                tmpUdtVchInfo((i)).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(i).Desc7
                tmpUdtVchInfo((i)).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(i).Desc8
                tmpUdtVchInfo((i)).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(i).Desc9
                tmpUdtVchInfo((i)).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(i).Desc10

                tmpUdtVchInfo((i)).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(i).Desc11
                tmpUdtVchInfo((i)).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(i).Desc12
                tmpUdtVchInfo((i)).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(i).Desc13
                tmpUdtVchInfo((i)).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(i).Desc14
                tmpUdtVchInfo((i)).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(i).Desc15
                tmpUdtVchInfo((i)).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(i).Desc16
                tmpUdtVchInfo((i)).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(i).Desc17
                tmpUdtVchInfo((i)).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(i).Desc18
                tmpUdtVchInfo((i)).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(i).Desc19
                tmpUdtVchInfo((i)).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(i).Desc20

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(i).Para1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(i).Para2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(i).Para3
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(i).Para4
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(i).Para5

                ' The amount, GST, discount and markup formatting matches the item grid: net
                ' amount uses currency decimals, and most other values use 2 places.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).IGSTPer, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).CGSTPer, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).SGSTPer, 2)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).SGSTAmt, 2)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).ListPriceAU, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).ListPriceSU, 2)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount1, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount2, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount3, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount4, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Discount5, 2)
                ' Runs for row i after the consumed row's five discount cells are written.
                discountDecimalsetting(i)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt1, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt2, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt3, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt4, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).DisAmt5, 2)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt1, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt2, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt3, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt4, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).Markamt5, 2)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).TotalDiscount, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).TotalMarkup, 2)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).SGSTAmt, 2)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).ItemMRP, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(i).PerUnitSelectionName
                ' These are three separate checks, each reformatting with 2 places rather than
                ' ItemPriceDecimal. If two unit names are equal, the last match wins. If none
                ' matches, the raw RatePerUnit stays.
                If (KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MainUnit).Value) Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, 2)
                If (KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AltUnit).Value) Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceAU).Value, 2)
                If (KpGridConsumed.Grid.Rows(i).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SubUnit).Value) Then KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceSU).Value, 2)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(i).TotalDiscount
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(i).AfterDiscount

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(i).TotalMarkup
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(i).AmtBeforeTax, 2)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(i).TaxAmt

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(i).HSNCode

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(i).TaxType

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(i).Saleman1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(i).Saleman2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(i).Saleman3

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(i).SalemanMode1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(i).SalemanMode2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(i).SalemanMode3

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(i).SalemanPer1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(i).SalemanPer2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(i).SalemanPer3

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(i).SalemanAmt1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(i).SalemanAmt2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(i).SalemanAmt3

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(i).SpcSalemanApplied1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(i).SpcSalemanApplied2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(i).SpcSalemanApplied3

                ' The tax type text and the multi-currency cells come from udtInventryGridDetails
                ' at the same index i as the item grid used.
                If udtInventryGridDetails(i).TaxType = 0 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Exempt"
                ElseIf udtInventryGridDetails(i).TaxType = 1 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Zero Rated"
                ElseIf udtInventryGridDetails(i).TaxType = 2 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Nil Rated"
                ElseIf udtInventryGridDetails(i).TaxType = 3 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Non GST"
                ElseIf udtInventryGridDetails(i).TaxType = 4 Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxType).Value = "Taxable"
                End If

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(i).AmtBeforTax_MultiCurr
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).IGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).CessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).ACessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).CGSTAmt_MultiCurr

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(i).SGSTAmt_MultiCurr

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(i).TaxAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(i).NetAmt_MultiCurr
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(i).CurrencyCode
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(i).CurrencyRate

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(i).DiscountAccount1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(i).DiscountAccount2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(i).DiscountAccount3
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(i).DiscountAccount4
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(i).DiscountAccount5

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(i).MarkupAccount1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(i).MarkupAccount2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(i).MarkupAccount3
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(i).MarkupAccount4
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(i).MarkupAccount5

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(i).DiscountAmount1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(i).DiscountAmount2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(i).DiscountAmount3
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(i).DiscountAmount4
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(i).DiscountAmount5

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(i).MarkupAmount1
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(i).MarkupAmount2
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(i).MarkupAmount3
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(i).MarkupAmount4
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(i).MarkupAmount5

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(i).ItemOrginalTaxCategory_IGST
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(i).ItemOrginalTaxCategory_CGST
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(i).ItemOrginalTaxCategory_SGST

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(i).AccPostTax_IGST
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(i).AccPostTax_CGST
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(i).AccPostTax_SGST
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(i).ItemAfterBSundryAdjustment
                ' The stored price list index is written before the selection step below, which
                ' follows the item grid's rules.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(i).ItemMultiPriceLst

                If Not (Me.txtType2.TextBox1.Text = "Against Work Order") And Not (Me.txtType2.TextBox1.Text = "Against Requisition") And Not (Me.txtType2.TextBox1.Text = "Against Indent") And Not (Me.txtType2.TextBox1.Text = "Against Production Order") And Not (Me.txtType2.TextBox1.Text = "Against Requisition") And Not (Me.txtType2.TextBox1.Text = "Job Order") Then
                    ' Unlike the item grid, no single-entry handling is done here; a stored -10
                    ' becomes 0, as in the item grid.
                    If vchData.GridInfoConsumed(i).ItemMultiPriceLst = -10 Then vchData.GridInfoConsumed(i).ItemMultiPriceLst = 0
                    If Me.txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(i).ItemMultiPriceLst Then
                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(i).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(i).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                End If

                ' Same cost lookup as the item grid for voucher type 5 against an indent, using
                ' the consumed row's item, MatCent code and quantity.
                If InventryVchtype = 5 And Me.txtType2.TextBox1.Text = "Against Indent" Then
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(i).ItemCode, vchData.GridInfoConsumed(i).MatCentCode, vchData.VchDate, CDbl(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_Qty).Value), 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ListPriceMU).Value, 2)
                    Call GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                End If

                ' Val and CDbl behave as in the item grid: non-numeric credit days become 0.
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(i).GrdTag_RefGrpName
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(i).GrdTag_RefGrpCreditDays)

                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(i).NotionalAmt)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(i).NotionalPer)
                KpGridConsumed.Grid.Rows(i).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(i).ItemSerialNo

                ' Each consumed row has a tran2 row at SrNo i + 1000 for this FormID. When
                ' missing, it is inserted with only FormID and SrNo, so the updates below always
                ' find it. Example: consumed row 0 uses SrNo 1000.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & SafeFormID & "' and  srno = " & i + 1000, 1)
                If rss_vchData2.RecordCount = 0 Then
                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & SafeFormID & "'," & i + 1000 & " )"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
                ' This update has no SrNo filter, so it sets BSunOtherNature to 0 on every tran2
                ' row of the form, once per consumed row.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & SafeFormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' The account post name is turned back into its code. PerUnitSelection,
                ' UnitSelection and FreeUnit are all set to the main unit code. The update targets
                ' the consumed row's tran2 row, SrNo = i + 1000.
                tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccountPost).Value, 2, 0) & " , AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(i).Cells(GrdTag_AccountPost).Value, 2, 0) & ", SubUnit = " & vchData.GridInfoConsumed(i).SubUnit & ", AltUnit = " & vchData.GridInfoConsumed(i).AltUnit & ", MainUnit = " & vchData.GridInfoConsumed(i).MainUnit & ", PerUnitSelection = " & vchData.GridInfoConsumed(i).MainUnit & ", UnitSelection = " & vchData.GridInfoConsumed(i).MainUnit & ", FreeUnit = " & vchData.GridInfoConsumed(i).MainUnit & ", MatCentCode = " & vchData.GridInfoConsumed(i).MatCentCode & " where SrNo = " & i + 1000 & " and  FormID = '" & SafeFormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' GlobalTmpNotionalCalOn is written into the same consumed tran2 row.
                tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & " where SrNo = " & i + 1000 & " and  FormID = '" & SafeFormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Row settings for the consumed grid run after the tran2 row has been written. The
                ' additional-field step then runs for the same index i.
                Call UpdateRowSetting_Consumed(i, GrdTag_ItmName, 0)
                Call InsertModifyGridAddFeildChanges((i))
                ' Making row i current sets CurrentRow.Index to i, which the bin statements below
                ' use.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(i).Cells(0)
                ' Consumed rows use VchBinItem serial i + 1001, so consumed row 0 is 1001, one
                ' above its tran2 SrNo. The delete before the insert keeps a single row per
                ' serial.
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & SafeFormID & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)
                If txtMatCent2.Visible = False Then
                    ' Same column layout as the item grid insert, with the consumed row's item,
                    ' MatCent and quantities. Free quantities are added to the displayed values.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES (" & _
                                                "'" & SafeFormID & "'" & "," & _
                                                KpGridConsumed.Grid.CurrentRow.Index + 1001 & "," & _
                                                " 1" & "  ," & _
                                                vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & _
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
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES (" & _
                                                "'" & SafeFormID & "'" & "," & _
                                                KpGridConsumed.Grid.CurrentRow.Index + 1001 & "," & _
                                                " 1" & "  ," & _
                                                vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & _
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
            Next i

            Dim tmpRow As Integer
            Dim tmpR1 As Integer

            ' After every consumed row is loaded, a second pass recalculates each row from its
            ' main quantity and reapplies its row settings, so the calculations see the whole
            ' grid.
            tmpRow = 0
            tmpR1 = 0
            For tmpR1 = 0 To 999
                tmpRow = tmpR1
                ' The pass stops at the first consumed row whose name cell has no value, before
                ' vchData is checked. It also stops at an ItemCode of 0.
                If KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value = Nothing Then Exit For
                If vchData.GridInfoConsumed(tmpR1).ItemCode = 0 Then Exit For
                Call GridEditCalculate_Consumed(GrdTag_MainQty, tmpRow, True)
                Call UpdateRowSetting_Consumed(tmpRow, GrdTag_ItmName, 0)
            Next tmpR1
        End If

        ' For the first type list, the quantity totals in vchData.FormsTotalLabels are
        ' sign-flipped; for the second list they are shown as stored. The amount is never flipped.
        ' Other voucher types leave lblQty, lblAllQty and lblAmt as they were. Example: an lblQty
        ' of -12 and an lblFreeQty of -2 show 12 and 2 joined by "+" when free quantities are
        ' enabled.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 _
             Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ' lblAllQty is hidden first and shown only when alt units are on. With sub units off
            ' it shows the alt total; with both on it shows the alt and sub totals in the form
            ' "(AU: x SU: y)".
            lblAllQty.Visible = False
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * -1, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
            lblAmt.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 _
             Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            ' Second type list: the same label layout as above, with every quantity shown at its
            ' stored sign.
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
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
        ' The net total is set for every voucher type, using the currency decimal setting.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
    End Sub

End Class
