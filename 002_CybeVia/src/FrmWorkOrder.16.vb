' Builds pending-reference data for the work order form from earlier vouchers, and keeps several
' temporary tables in step when a grid row is inserted. For each reference type whose pending
' option is switched off, a query over VchItemRef collects the reference codes that still carry a
' non-zero quantity. Those codes are joined into PendingRefCode and passed, with the voucher
' codes, to a MasterStuctures loader. When the option is on, the loader gets the caller's list
' unchanged. SqlNumberList filters the voucher-code list before it goes into SQL. Inserting a grid
' row shifts row numbers in the temporary tables, refreshes the additional-field cache for that
' row, recolours the grid and reloads it.
Imports AxWBCXCLib.AxWBC
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.MidpointRounding

Partial Public Class FrmWorkOrder
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Chooses the loader path from vchData.RectypeAdjustID and the matching pending flag in
    ''' GlobalConstant.ConfInventoryVij. PendingVchCode is a comma-separated list of voucher codes.
    ''' PendingRefCode is ByRef, so in the query branches the caller gets back the rebuilt reference
    ''' list. The If blocks are separate statements rather than one chain, so each rec-type test is
    ''' made in turn and more than one block can call the loader.
    ''' </summary>
    Private Sub LoadPendingVchData_Others(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")
        Dim astrArr() As String
        Dim RsPendingVchData As ADODB.Recordset

        astrArr = Split(PendingVchCode, ",")
        Dim arrItemSrno() As String = Split(PendingItemSrno, ",")
        Dim ArrParaSrno() As String
        Dim PendingVchData As MasterStuctures.TranSaleVchHeaderDetails



        RsPendingVchData = New ADODB.Recordset
        RsPendingVchData.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Dim Sql_Cmd As String
        If vchData.RectypeAdjustID = RecType.cPurchaseQuotation And GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = False Then
            ' The inner level groups VchItemRef rows by refcode, v6 and itemsrno and sums MainQty,
            ' AltQty and SubQty, for every refcode that appears on any of the given vouchers.
            ' Scalar subqueries take the unit price (amount/MainQty), voucher code, item serial
            ' and parameter serial from the method = 1 row of the same refcode. The outer level
            ' regroups without itemsrno and keeps only refcodes whose summed main quantity is not
            ' zero. For example, rows of 10 and -10 for one refcode sum to 0 and drop out.
            Sql_Cmd = "select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( " & _
                "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 ," & _
                " (Select (amount/MainQty) from VchItemRef where refcode =v.refcode and method = 1 ) as tmpPrice," & _
                " (Select vchcode from VchItemRef where refcode =v.refcode and method = 1 ) as tmpVchode ," & _
                " (Select ItemSrno from VchItemRef where refcode =v.refcode  and method = 1 ) as tmpItemsrono  ," & _
               " (Select ParaItemSrno from VchItemRef where refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v " & _
                " where refcode in ( select refcode from vchitemref where vchcode in (" & SqlNumberList(PendingVchCode) & ")) group by refcode,v6,itemsrno) as t " & _
                "    group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno    " & _
                " ) as v where mqty<>0  order by tmpVchode,tmpItemsrono,tmpSrno"
            ' The result is ordered by source voucher, item serial and parameter serial, so the
            ' refcodes are appended in that order.
            RsPendingVchData = GlobalConstant.C_EQ.RunSqlQueryReturn(Sql_Cmd, 1)
            ' The list is seeded with -11, so it holds at least one entry even when no row comes
            ' back. Each refcode is then appended after a comma; for example, rows 101 and 102
            ' give -11,101,102.
            PendingRefCode = "-11"
            While Not RsPendingVchData.EOF
                PendingRefCode = PendingRefCode & "," & RsPendingVchData.Fields("refcode").Value
                RsPendingVchData.MoveNext()
            End While
            ' The loader receives the rebuilt PendingRefCode, so it works only from the references
            ' that still have a non-zero quantity.
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf vchData.RectypeAdjustID = RecType.cPurchaseQuotation And GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = True Then
            ' With pending tracking on, no query runs and the loader gets PendingRefCode exactly
            ' as the caller passed it, which is an empty string when the argument is omitted.
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, "")
        End If

        If vchData.RectypeAdjustID = RecType.cPurchaseChallanOrderRequestSlip And GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = False Then
            ' Same query as the purchase quotation branch, except that the ORDER BY sits inside
            ' the derived table and the mqty<>0 filter is applied outside it.
            Sql_Cmd = "select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( " & _
               "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 ," & _
               " (Select (amount/MainQty) from VchItemRef where refcode =v.refcode and method = 1 ) as tmpPrice," & _
               " (Select vchcode from VchItemRef where refcode =v.refcode and method = 1 ) as tmpVchode ," & _
               " (Select ItemSrno from VchItemRef where refcode =v.refcode  and method = 1 ) as tmpItemsrono  ," & _
              " (Select ParaItemSrno from VchItemRef where refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v " & _
               " where refcode in ( select refcode from vchitemref where vchcode in (" & SqlNumberList(PendingVchCode) & ")) group by refcode,v6,itemsrno) as t " & _
               "    group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno    " & _
               " order by tmpVchode,tmpItemsrono,tmpSrno ) where mqty<>0"
            RsPendingVchData = GlobalConstant.C_EQ.RunSqlQueryReturn(Sql_Cmd, 1)
            PendingRefCode = "-11"
            While Not RsPendingVchData.EOF
                PendingRefCode = PendingRefCode & "," & RsPendingVchData.Fields("refcode").Value
                RsPendingVchData.MoveNext()
            End While

            ' Purchase challan/request slip references reach the same loader as the quotation
            ' path, with the freshly built reference list.
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf vchData.RectypeAdjustID = RecType.cPurchaseQuotation And GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = True Then

            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, "")
        End If
        ' Finish-goods tracking uses its own loader, which takes no form argument and is called
        ' whatever the pending flags say.
        If vchData.RectypeAdjustID = RecType.cTrackFinishGoods Then
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_TrackFinishGoods(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno)
        End If
        ' Sale challans are gated by the flag in udtInvSaleChalanDet rather than the purchase
        ' quotation flag used above.
        If vchData.RectypeAdjustID = RecType.cSaleChallanOrderRequestSlip And GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.EnablePendingSaleChallan = False Then


            ' Same netting query as above: it keeps refcodes on the chosen vouchers whose summed
            ' main quantity is not zero, ordered by source voucher and serials.
            Sql_Cmd = "select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( " & _
              "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 ," & _
              " (Select (amount/MainQty) from VchItemRef where refcode =v.refcode and method = 1 ) as tmpPrice," & _
              " (Select vchcode from VchItemRef where refcode =v.refcode and method = 1 ) as tmpVchode ," & _
              " (Select ItemSrno from VchItemRef where refcode =v.refcode  and method = 1 ) as tmpItemsrono  ," & _
             " (Select ParaItemSrno from VchItemRef where refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v " & _
              " where refcode in ( select refcode from vchitemref where vchcode in (" & SqlNumberList(PendingVchCode) & ")) group by refcode,v6,itemsrno) as t " & _
              "    group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno    " & _
              " order by tmpVchode,tmpItemsrono,tmpSrno ) where mqty<>0"


            RsPendingVchData = GlobalConstant.C_EQ.RunSqlQueryReturn(Sql_Cmd, 1)
            PendingRefCode = "-11"
            While Not RsPendingVchData.EOF
                PendingRefCode = PendingRefCode & "," & RsPendingVchData.Fields("refcode").Value
                RsPendingVchData.MoveNext()
            End While
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = RecType.cSaleChallanOrderRequestSlip And GlobalConstant.ConfInventoryVij.udtInvSaleChalanDet.EnablePendingSaleChallan = True Then
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, "")
        End If


        ' Sale quotations follow the same pattern, gated by EnablePendingSaleQuotation.
        If vchData.RectypeAdjustID = RecType.cSaleQuotation And Not GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnablePendingSaleQuotation Then

            Sql_Cmd = "select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( " & _
              "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 ," & _
              " (Select (amount/MainQty) from VchItemRef where refcode =v.refcode and method = 1 ) as tmpPrice," & _
              " (Select vchcode from VchItemRef where refcode =v.refcode and method = 1 ) as tmpVchode ," & _
              " (Select ItemSrno from VchItemRef where refcode =v.refcode  and method = 1 ) as tmpItemsrono  ," & _
             " (Select ParaItemSrno from VchItemRef where refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v " & _
              " where refcode in ( select refcode from vchitemref where vchcode in (" & SqlNumberList(PendingVchCode) & ")) group by refcode,v6,itemsrno) as t " & _
              "    group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      " & _
               ") as m where mqty<>0 order by tmpVchode,tmpItemsrono,tmpSrno"

            RsPendingVchData = GlobalConstant.C_EQ.RunSqlQueryReturn(Sql_Cmd, 1)
            PendingRefCode = "-11"
            While Not RsPendingVchData.EOF
                PendingRefCode = PendingRefCode & "," & RsPendingVchData.Fields("refcode").Value
                RsPendingVchData.MoveNext()
            End While

            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, "")

        ElseIf vchData.RectypeAdjustID = RecType.cSaleQuotation And GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnablePendingSaleQuotation = True Then
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, "")
        End If

        ' Purchase orders are gated by EnablePendingPurchOrder; the flag is tested before the rec
        ' type, which gives the same result because And evaluates both sides.
        If Not GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePendingPurchOrder And vchData.RectypeAdjustID = RecType.cPurchaseOrder Then

            Sql_Cmd = "select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( " & _
              "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 ," & _
                " (Select (amount/MainQty) from VchItemRef where refcode =v.refcode and method = 1 ) as tmpPrice," & _
                " (Select vchcode from VchItemRef where refcode =v.refcode and method = 1 ) as tmpVchode ," & _
                " (Select ItemSrno from VchItemRef where refcode =v.refcode  and method = 1 ) as tmpItemsrono  ," & _
               " (Select ParaItemSrno from VchItemRef where refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v " & _
                " where refcode in ( select refcode from vchitemref where vchcode in (" & SqlNumberList(PendingVchCode) & ")) group by refcode,v6,itemsrno) as t " & _
                "    group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno    " & _
                " ) as v where mqty<>0  order by tmpVchode,tmpItemsrono,tmpSrno "
            RsPendingVchData = GlobalConstant.C_EQ.RunSqlQueryReturn(Sql_Cmd, 1)
            PendingRefCode = "-11"
            While Not RsPendingVchData.EOF
                PendingRefCode = PendingRefCode & "," & RsPendingVchData.Fields("refcode").Value
                RsPendingVchData.MoveNext()
            End While

            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePendingPurchOrder And vchData.RectypeAdjustID = RecType.cPurchaseOrder Then
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, "")
        End If

        ' Sale orders are gated by EnablePendingSaleOrder; this chain also holds the sale
        ' replacement case as its last ElseIf.
        If Not GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder And vchData.RectypeAdjustID = RecType.cSaleOrder Then
            Sql_Cmd = "select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( " & _
              "select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 ," & _
              " (Select (amount/MainQty) from VchItemRef where refcode =v.refcode and method = 1 ) as tmpPrice," & _
              " (Select vchcode from VchItemRef where refcode =v.refcode and method = 1 ) as tmpVchode ," & _
              " (Select ItemSrno from VchItemRef where refcode =v.refcode  and method = 1 ) as tmpItemsrono  ," & _
             " (Select ParaItemSrno from VchItemRef where refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v " & _
              " where refcode in ( select refcode from vchitemref where vchcode in (" & SqlNumberList(PendingVchCode) & ")) group by refcode,v6,itemsrno) as t " & _
              "    group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      " & _
               ") as mm where mqty<>0 order by tmpVchode,tmpItemsrono,tmpSrno"
            RsPendingVchData = GlobalConstant.C_EQ.RunSqlQueryReturn(Sql_Cmd, 1)
            PendingRefCode = "-11"
            While Not RsPendingVchData.EOF
                PendingRefCode = PendingRefCode & "," & RsPendingVchData.Fields("refcode").Value
                RsPendingVchData.MoveNext()
            End While

            ' Only this call and the sale replacement call pass FormID as the loader's last
            ' argument; every other call passes an empty string.
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder And vchData.RectypeAdjustID = RecType.cSaleOrder Then

            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, "")
        ElseIf vchData.RectypeAdjustID = RecType.cSaleReplacement Then
            ' Sale replacement goes straight to the loader with no query and no flag check; it is
            ' reached only when neither sale order condition holds, which is always the case for
            ' that rec type.
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        End If

    End Sub

    ''' <summary>
    ''' Keeps each comma-separated entry that, after trimming and removal of one optional leading
    ''' minus, consists only of digits, and joins the kept entries with commas. Example: " 12, -3,
    ''' abc, ,--5,7" gives "12,-3,7". Entries are returned trimmed and keep their minus sign. If
    ''' none qualify, the result is an empty string and the caller's IN list is left empty.
    ''' </summary>
    Private Function SqlNumberList(ByVal Values As String) As String
        Dim Items As New List(Of String)
        For Each Item As String In Split(Values, ",")
            Dim Value As String = Trim(Item)
            Dim Digits As String = Value
            ' Only one leading minus is removed, so "--5" still fails the digit test and a lone
            ' "-" leaves an empty string that is dropped.
            If Digits.StartsWith("-") Then Digits = Digits.Substring(1)
            ' The empty check comes first because All returns True for an empty sequence, which
            ' would otherwise let blank entries through.
            If Digits <> "" AndAlso Digits.All(AddressOf Char.IsDigit) Then Items.Add(Value)
        Next
        Return Join(Items.ToArray(), ",")
    End Function


    ''' <summary>
    ''' Runs when a row is inserted into KpGridW1. CurrentRow.Index is zero-based. VchBinItem,
    ''' VchItemSerialNumer, VchBatchDetails, VchItemParameterDetails, VchJobDetails and VchItemRef
    ''' are matched against Index+1. AddFldInfo, tran2, GSTSummary and WorkorderVch are matched
    ''' against Index itself. Each UPDATE adds one to the row number of the rows at or after the
    ''' insert point and below 1000, so values of 1000 and above keep their numbers. Example:
    ''' inserting at Index 2 moves VchBinItem GridSrNo 3..999 to 4..1000.
    ''' </summary>
    Private Sub KpGridW1_Row_InsertRow(ByVal sender As Object) Handles KpGridW1.Row_InsertRow
        Dim intCount As Integer
        Dim rsTemp As ADODB.Recordset
        rsTemp = New ADODB.Recordset
        ' FormID has its single quotes doubled so it can sit inside the SQL string literal; every
        ' FormID filter in this handler does the same. The shift is limited to this form's rows.
        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE VchBinItem SET  GridSrNo = GridSrNo +1 where   FormID='" & Replace(FormID, "'", "''") & "' and GridSrNo >= " & (KpGridW1.Grid.CurrentRow.Index + 1) & "  and GridSrNo < 1000 ", 1)
        ' VchItemSerialNumer, VchBatchDetails, VchJobDetails and GSTSummary carry no FormID
        ' filter, so their shift covers every row in the numeric range.
        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemSerialNumer SET  VchItemSN = VchItemSN +1 where VchItemSN >= " & (KpGridW1.Grid.CurrentRow.Index + 1) & "  and VchItemSN < 1000 ", 1)
        ' AddFldInfo is matched on Index rather than Index+1, so a row whose GridRowIndex equals
        ' the zero-based position is also moved up.
        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE AddFldInfo SET  GridRowIndex = GridRowIndex +1 where    FormID='" & Replace(FormID, "'", "''") & "' and GridRowIndex >= " & (KpGridW1.Grid.CurrentRow.Index) & "  and GridRowIndex < 1000 ", 1)
        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE VchBatchDetails SET  ItemSrno = ItemSrno +1 where ItemSrno >= " & (KpGridW1.Grid.CurrentRow.Index + 1) & "  and ItemSrno < 1000 ", 1)

        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemParameterDetails SET  ItemSrno = ItemSrno +1 where    FormID='" & Replace(FormID, "'", "''") & "' and  ItemSrno >= " & (KpGridW1.Grid.CurrentRow.Index + 1) & "  and ItemSrno < 1000 ", 1)
        ' This shift compares with a strict >, so a job row numbered exactly Index+1 keeps its
        ' number.
        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE VchJobDetails SET  ItemSrno = ItemSrno +1 where ItemSrno > " & (KpGridW1.Grid.CurrentRow.Index + 1) & "  and ItemSrno < 1000 ", 1)
        ' Only VchItemRef rows with RecType 41 for this form are renumbered.
        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE VchItemRef SET     ItemSrno = ItemSrno +1 where     FormID='" & Replace(FormID, "'", "''") & "' and RecType=41 and  ItemSrno >= " & (KpGridW1.Grid.CurrentRow.Index + 1) & "  and ItemSrno < 1000 ", 1)

        ' Runs after the AddFldInfo shift, so it reads the renumbered rows. Those rows are copied
        ' into the in-memory entry for the current row in SrNo order, so the cache matches the
        ' table.
        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn(" select  *  from AddFldInfo   where    FormID='" & Replace(FormID, "'", "''") & "' and  GridRowIndex = " & KpGridW1.Grid.CurrentRow.Index & "   order by SrNo ", 1)
        intCount = 0
        While Not rsTemp.EOF
            ' intCount walks the Info array from 0. The entry for the current row must already
            ' have a slot for each returned row, or the assignment throws.
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(intCount).AddfldNumber1 = rsTemp.Fields("AddFld1").Value
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(intCount).AddfldNumber2 = rsTemp.Fields("AddFld2").Value
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(intCount).AddfldNumber3 = rsTemp.Fields("AddFld3").Value
            MasterStuctures.udtAddFieldMultiple_Details(KpGridW1.Grid.CurrentRow.Index).Info(intCount).CopyToResult = rsTemp.Fields("CopyToResult").Value
            intCount = intCount + 1
            rsTemp.MoveNext()
        End While
        ' Closing here releases the read recordset before rsTemp is reused for the remaining
        ' UPDATE statements.
        rsTemp.Close()

        ' tran2, GSTSummary and WorkorderVch are shifted after the additional-field read and use
        ' Index without +1, the same base as AddFldInfo.
        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE tran2 SET  SrNo = SrNo +1 where      FormID='" & Replace(FormID, "'", "''") & "' and  SrNo >= " & KpGridW1.Grid.CurrentRow.Index & "  and SrNo < 1000 ", 1)
        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE GSTSummary SET  SrNo = SrNo +1 where SrNo >= " & KpGridW1.Grid.CurrentRow.Index & "  and SrNo < 1000 ", 1)
        rsTemp = GlobalConstant.C_EQ.RunTmpSqlQueryReturn("UPDATE WorkorderVch SET  SrNo = SrNo +1 where  FormID='" & Replace(FormID, "'", "''") & "' and    SrNo >= " & KpGridW1.Grid.CurrentRow.Index & "  and SrNo < 1000 ", 1)

        ' Recolouring happens only after all renumbering is done. EnterkeyForDllProcess is then
        ' cleared before the grid data is reloaded.
        ChangeGridColor()

        GlobalConstant.EnterkeyForDllProcess = False
        LoadDataFromInsertGrid(1000)
    End Sub

    ''' <summary>
    ''' Clicking lblRemark2 only makes BtnRepairData visible; nothing in this handler hides it
    ''' again.
    ''' </summary>
    Private Sub lblRemark2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRemark2.Click
        BtnRepairData.Visible = True
    End Sub

End Class
