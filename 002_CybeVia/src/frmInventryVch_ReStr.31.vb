' Loads one or more pending vouchers into the inventory voucher form so that a new voucher can be
' raised against them. A chain of conditions picks one of several aggregation queries over
' VchItemRef. Those queries share the same shape. The reference codes each query finds are
' gathered into a comma list, and MasterStuctures.LoadPendingSaleInvVch_ref_Others turns that list
' into a header record. The record's item, bill-sundry and consumed-item arrays, along with sale
' type, material centre and billing details, are copied into the form-wide vchData. They are then
' written row by row into KpGridW1, KpGridW2 and KpGridConsumed, and each row is recalculated and
' mirrored into the temporary tables VchBinItem and tran2 keyed by FormID. Quantities and totals
' are shown negated or as stored according to InventryVchtype, and the footer labels are filled
' last from vchData.FormsTotalLabels.
Imports ADODB
Imports GALRAZO
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.InventryVoucherMultiAddField_UDT
Imports System.IO
Imports Microsoft.VisualBasic.FileSystem

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PendingVchCode is a comma-separated list of voucher codes that is pasted straight into each
    ''' query's IN (...) clause, so it must already be valid list text such as "101,102".
    ''' PendingRefCode is ByRef and is rebuilt by whichever query branch runs, so the caller gets
    ''' back the list of reference codes that were found. When no branch matches, PendingRefCode
    ''' keeps its incoming value and udtVch stays the freshly created record. PendingItemSrno and
    ''' ParaSrno are passed on to the loader unchanged.
    ''' </summary>
    Private Sub LoadPendingVchData_19Dec(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")
        Dim SelectedVch() As String
        Dim SelectedVchItemSrno() As String
        Dim rsPend As ADODB.Recordset
        ' Receives the header record built by the loader. Every grid, bill-sundry, sale-type,
        ' material-centre and billing value copied into vchData below is read from this record, so
        ' it must be filled before any of the copying starts.
        Dim udtVch As New GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails()
        Dim UserInfoLen As Integer = 0
        Dim UserInfoLenStore As Integer = 0
        Dim UserInfoLenDepts As Integer = 0
        Dim UserInfoLenProject As Integer = 0
        Dim OrderNoGLobLen As Integer = 0
        Dim ItemListPos As Integer = 0

        ' Split returns a one-element array holding an empty string when PendingVchCode is empty,
        ' not an empty array.
        SelectedVch = Split(PendingVchCode, ",")
        SelectedVchItemSrno = Split(PendingItemSrno, ",")

        Dim i As Integer = 0
        Dim j As Integer = 0

        Dim k As Integer = 0
        Dim l As Integer = 0
        Dim a As Integer = 0
        Dim b As Integer = 0
        Dim c As Integer = 0


        Dim K1 As Integer = 0
        Dim K2 As Integer = 0

        Dim K3 As Integer = 0
        Dim K4 As Integer = 0
        Dim K5 As Integer = 0

        rsPend = New Recordset
        rsPend.CursorLocation = CursorLocationEnum.adUseClient


        ' The conditions are tested in order, and only the first true one runs its query and its
        ' loader call. Each condition pairs either a configuration flag that is switched off with
        ' a value of vchData.RectypeAdjustID, or the text shown in txtType2 with a group of
        ' InventryVchtype values. VB's And evaluates both operands, so every flag and control read
        ' in these conditions is touched even when the first operand is already False.
        If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = False And vchData.RectypeAdjustID = 3 Then

            ' The innermost query sums MainQty, AltQty and SubQty per refcode, v6 and itemsrno. It
            ' reads VchItemRef rows of the current rectype whose method is not 3 and whose refcode
            ' appears anywhere in the chosen vouchers. Correlated subqueries take the unit price
            ' (amount/MainQty), the source vchcode, ItemSrno and ParaItemSrno from the refcode's
            ' method = 1 row, so each refcode may have at most one such row for these scalar
            ' results. The outer levels regroup, keep only refcodes whose summed main quantity is
            ' above zero, and order the rows by source voucher, item serial and para serial.
            rsPend = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
                                            "(Select (amount/MainQty) from VchItemRef where    refcode =v.refcode " &
                                            "and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode " &
                                            " and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where rectype = " & vchData.RectypeAdjustID & " and    refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & PendingVchCode & ")) " &
                                            "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)
            ' The list starts from a fixed seed, so it is never empty and each refcode found can
            ' simply be appended after a comma. With refcodes 12 and 15 the result is "-11,12,15",
            ' and when the query returns no rows it stays just the seed.
            PendingRefCode = "-11"
            ' Reads the recordset from front to back, so the ORDER BY of the query fixes the order
            ' of codes in the list. The recordset is left at EOF after the loop.
            Do While rsPend.EOF = False
                PendingRefCode = PendingRefCode & "," & rsPend.Fields("refcode").Value
                rsPend.MoveNext()
            Loop
            ' The loader receives both the raw voucher list and the filtered refcode list,
            ' together with InventryVchtype, ModVchCode, the rectype, the item and para serial
            ' lists, and FormID. Its result replaces udtVch entirely.
            udtVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = False And vchData.RectypeAdjustID = 16 Then

            ' An example of the mqty > 0 filter. If a refcode's rows hold main quantities of 10
            ' and -4, they sum to 6 and the refcode is returned. If they hold 10, -4 and -6, the
            ' sum is 0, the refcode drops out, and it never reaches the loader through
            ' PendingRefCode.
            rsPend = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
                                            "(Select (amount/MainQty) from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode " &
                                            "and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where rectype = " & vchData.RectypeAdjustID & " and    refcode =v.refcode " &
                                            " and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & PendingVchCode & ")) " &
                                            "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)
            ' The seed is reset in every branch before appending, so no refcodes from an earlier
            ' call or from the caller's value carry over into the new list.
            PendingRefCode = "-11"
            Do While rsPend.EOF = False
                PendingRefCode = PendingRefCode & "," & rsPend.Fields("refcode").Value
                rsPend.MoveNext()
            Loop
            udtVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf (txtType2.TextBox1.Text = "Against Challan") And (InventryVchtype = 9 Or InventryVchtype = 3 Or InventryVchtype = 4) Then
            ' Here the choice rests on the exact text "Against Challan" in txtType2 rather than on
            ' a configuration flag, together with InventryVchtype being 9, 3 or 4. If that display
            ' text changes, these vouchers go to a later branch or to none.
            rsPend = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
                                            "(Select (amount/MainQty) from VchItemRef where rectype = " & vchData.RectypeAdjustID & " and    refcode =v.refcode " &
                                            "and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode " &
                                            " and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where rectype = " & vchData.RectypeAdjustID & " and    refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & PendingVchCode & ")) " &
                                            "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)
            PendingRefCode = "-11"
            Do While rsPend.EOF = False
                PendingRefCode = PendingRefCode & "," & rsPend.Fields("refcode").Value
                rsPend.MoveNext()
            Loop
            udtVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf (txtType2.TextBox1.Text = "Against Challan") And (InventryVchtype = 2 Or InventryVchtype = 10 Or InventryVchtype = 11) Then
            ' Uses the same text test as the previous branch, but for InventryVchtype 2, 10 or 11.
            ' The query and the loader arguments are unchanged, so the two branches differ only in
            ' which voucher types reach them.
            rsPend = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
                                            "(Select (amount/MainQty) from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode " &
                                            "and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where rectype = " & vchData.RectypeAdjustID & " and    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode " &
                                            " and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & PendingVchCode & ")) " &
                                            "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)
            PendingRefCode = "-11"
            Do While rsPend.EOF = False
                PendingRefCode = PendingRefCode & "," & rsPend.Fields("refcode").Value
                rsPend.MoveNext()
            Loop
            udtVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf (vchData.RectypeAdjustID = 1 And GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.EnablePendingSaleQuotation = False) Then
            ' Handles RectypeAdjustID 1 when the pending sale-quotation flag is off. The whole
            ' condition is in parentheses and joins its two tests with And, so their order does
            ' not affect the result.
            rsPend = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
                                            "(Select (amount/MainQty) from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode " &
                                            "and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where rectype = " & vchData.RectypeAdjustID & " and    refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode " &
                                            " and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & PendingVchCode & ")) " &
                                            "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)
            PendingRefCode = "-11"
            Do While rsPend.EOF = False
                PendingRefCode = PendingRefCode & "," & rsPend.Fields("refcode").Value
                rsPend.MoveNext()
            Loop
            udtVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf (txtType2.TextBox1.Text = "Against Challan") And (InventryVchtype = 9 Or InventryVchtype = 3) Then
            rsPend = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
                                            "(Select (amount/MainQty) from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where   rectype = " & vchData.RectypeAdjustID & " and  refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode " &
                                            " and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & PendingVchCode & ")) " &
                                            "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)
            PendingRefCode = "-11"
            Do While rsPend.EOF = False
                PendingRefCode = PendingRefCode & "," & rsPend.Fields("refcode").Value
                rsPend.MoveNext()
            Loop
            udtVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.EnablePendingPurchOrder = False And vchData.RectypeAdjustID = 18 Then

            ' Handles RectypeAdjustID 18 when the pending purchase-order flag is off. The query,
            ' the building of the reference list and the loader call are the same as in the
            ' branches above.
            rsPend = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
                                        "(Select (amount/MainQty) from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode " &
                                        "and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode " &
                                        " and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & PendingVchCode & ")) " &
                                        "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)
            PendingRefCode = "-11"
            Do While rsPend.EOF = False
                PendingRefCode = PendingRefCode & "," & rsPend.Fields("refcode").Value
                rsPend.MoveNext()
            Loop
            udtVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf GlobalConstant.ConfInventoryVij.udtInvIndentDet.PendingChallanItemWise = False And (vchData.RectypeAdjustID = 38 Or vchData.RectypeAdjustID = 37) Then

            ' The parentheses around the two RectypeAdjustID tests are required. VB's And binds
            ' tighter than Or, so without them a RectypeAdjustID of 37 would take this branch even
            ' when PendingChallanItemWise is True.
            rsPend = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
                                        "(Select (amount/MainQty) from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode " &
                                        "and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode " &
                                        " and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & PendingVchCode & ")) " &
                                        "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)
            PendingRefCode = "-11"
            Do While rsPend.EOF = False
                PendingRefCode = PendingRefCode & "," & rsPend.Fields("refcode").Value
                rsPend.MoveNext()
            Loop
            udtVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf GlobalConstant.ConfInventoryVij.udtInvICSystemDet.ShowItemWisePendRef = False And vchData.RectypeAdjustID = 44 Then

            ' The last branch, for RectypeAdjustID 44 when ShowItemWisePendRef is off. If none of
            ' the branches apply, no query runs, and everything below works from the udtVch
            ' created at the top of the method.
            rsPend = C_EQ.RunSqlQueryReturn("select * from (select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from ( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " &
                                            "(Select (amount/MainQty) from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode " &
                                            "and method = 1 ) as tmpPrice, (Select vchcode from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpVchode , (Select ItemSrno from VchItemRef where rectype = " & vchData.RectypeAdjustID & " and    refcode =v.refcode " &
                                            " and method = 1 ) as tmpItemsrono  , (Select ParaItemSrno from VchItemRef where   rectype = " & vchData.RectypeAdjustID & " and  refcode =v.refcode and method = 1 ) as tmpSrno from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in ( select refcode from vchitemref where    vchcode in (" & PendingVchCode & ")) " &
                                            "group by refcode,v6,itemsrno) as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      ) as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)
            PendingRefCode = "-11"
            Do While rsPend.EOF = False
                PendingRefCode = PendingRefCode & "," & rsPend.Fields("refcode").Value
                rsPend.MoveNext()
            Loop
            udtVch = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        End If

        ' From here on the form works only from vchData. The item array, the consumed-item array
        ' and the bill-sundry array are taken over from the loaded record before any grid is
        ' touched, because every grid loop below reads vchData and not udtVch.
        vchData.GridInfo = udtVch.GridInfo
        vchData.GridInfoConsumed = udtVch.GridInfoConsumed

        vchData.GridBSInfo = udtVch.GridBSInfo
        ' The salesman header is filled from the form-level udtVchSalemanDetail, not from udtVch.
        ' The salesman settings already held by the form are therefore kept rather than taken from
        ' the pending voucher.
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
        ' The sale or purchase type code comes from the loaded record. It is shown by name in
        ' txtSaleType, and STypes is reloaded through C_MConfig.LoadSaleTypeMaster for the same
        ' code.
        vchData.SalePurType = udtVch.SalePurType
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)
        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)

        ' The material centre code comes from the loaded record and is displayed by name through
        ' C_MS.MasterCode2Name.
        vchData.MatCent = udtVch.MatCent
        txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(udtVch.MatCent)
        ' Billing details are copied field by field from the loaded record. Any field of
        ' vchData.udtBillingDetail not listed here keeps whatever value it held before the load.
        vchData.udtBillingDetail.AadharNo = udtVch.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = udtVch.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = udtVch.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = udtVch.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = udtVch.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = udtVch.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = udtVch.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = udtVch.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = udtVch.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = udtVch.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = udtVch.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = udtVch.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = udtVch.udtBillingDetail.TypeDealer

        ' The GST report block is filled from vchData after the billing copy, so it receives the
        ' loaded values. Moving these lines above the billing copy would leave the block holding
        ' the previous party's details.
        udtVchGSTReportDetail.AadharNo = vchData.udtBillingDetail.AadharNo
        udtVchGSTReportDetail.Add1 = vchData.udtBillingDetail.Add1
        udtVchGSTReportDetail.Add2 = vchData.udtBillingDetail.Add2
        udtVchGSTReportDetail.Add3 = vchData.udtBillingDetail.Add3
        udtVchGSTReportDetail.Add4 = vchData.udtBillingDetail.Add4
        udtVchGSTReportDetail.EmailName = vchData.udtBillingDetail.EmailName
        udtVchGSTReportDetail.GSTReportBasis = (vchData.udtBillingDetail.GSTReportBasis)
        udtVchGSTReportDetail.GSTTin = vchData.udtBillingDetail.GSTTin
        udtVchGSTReportDetail.ITPan = vchData.udtBillingDetail.ITPan
        udtVchGSTReportDetail.MobileNo = vchData.udtBillingDetail.MobileNo
        udtVchGSTReportDetail.PartyName = vchData.udtBillingDetail.PartyName
        udtVchGSTReportDetail.StateName = vchData.udtBillingDetail.StateName
        udtVchGSTReportDetail.TypeDealer = vchData.udtBillingDetail.TypeDealer

        ' Deletes any TestingQuery.txt in the application folder before the grids are filled. The
        ' File.Exists check comes first because Kill raises an error when the file is missing.
        If File.Exists(My.Application.Info.DirectoryPath & "\TestingQuery.txt") Then Kill(My.Application.Info.DirectoryPath & "\TestingQuery.txt")


        ' Counts the item rows. The loop stops at the first row whose ItemCode is 0 and leaves i
        ' at that index, so three items give i = 3. If no row is empty, i ends at 1000, the value
        ' a completed For leaves behind. The array must hold a zero-code row within its bounds, or
        ' indexing past its end throws. i serves only as the divisor for the progress bar.
        For i = 0 To 999
            If vchData.GridInfo(i).ItemCode = 0 Then
                Exit For
            End If
        Next

        ' Fills one KpGridW1 row per item and stops at the same zero ItemCode that ended the
        ' count, so items must sit contiguously from index 0. Grid rows are indexed directly and
        ' none are added here, so the grid must already hold at least as many rows as there are
        ' items. If the first item is empty, the loop exits before the progress division, so i = 0
        ' is never used as a divisor.
        For j = 0 To 999
            If vchData.GridInfo(j).ItemCode = 0 Then
                Exit For
            End If
            ' The item name is written first because the picture paths on the next lines are built
            ' from this cell.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ItmName).Value = vchData.GridInfo(j).ItemName
            ' Only the first item's picture is shown. Its path is the configured image folder, a
            ' backslash, the item name and ".jpg", so an item named Widget gives
            ' folder\Widget.jpg. The path is set only while the picture control is enabled.
            If j = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(j).Cells(GrdTag_ItmName).Value & ".jpg"
            If j = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(j).Cells(GrdTag_ItmName).Value & ".jpg"
            KpBackScreen1.ProgBar.Visible = True
            ' Progress is j*100/i using floating-point division, converted to the integer Value.
            ' With i = 3 the bar shows 0, 33 and 67 and never reaches 100 inside this loop.
            ' DoEvents repaints the bar, and it also lets other queued window messages run partway
            ' through the load.
            KpBackScreen1.ProgBar.Value = (j * 100 / i)
            Application.DoEvents()

            ' The master alias is looked up from the item master by code, while the Alias cell
            ' keeps the alias stored on the row itself.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ItemMasterAlias).Value = C_MS.MasterCode2Alias(vchData.GridInfo(j).ItemCode)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Alias).Value = vchData.GridInfo(j).ItemAlias
            KpGridW1.Grid.Rows(j).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(j).AccPostName_name
            KpGridW1.Grid.Rows(j).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(j).ItemPriceCategory
            ' The item group name is found in two steps: first the item code is mapped to its
            ' parent group code, then that group code is mapped to a name.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(j).ItemCode))
            ' The sign rule for free quantities, repeated throughout this method, works as
            ' follows. Voucher types in the first list show free quantities negated, types in the
            ' second list show them as stored, and any other type leaves the cells untouched. For
            ' type 9, a FreeMU of 2 shows as -2. The values written here are unformatted. FreeMU
            ' is rewritten in formatted form further down, and FreeQty is replaced by the row's
            ' own FreeQty for types in either list.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or
                        InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                'Subtract
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(j).FreeMU * (-1)
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(j).FreeMU * (-1)

            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                'Add
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(j).FreeMU
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(j).FreeMU

            End If

            ' The conversion factors are formatted with the alternate-unit and sub-unit decimal
            ' settings respectively.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            ' RatePerUnit starts as the all-unit list price. Further down it is replaced by the
            ' list price of the per-unit selection, when that selection matches one of the row's
            ' three unit names.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(j).ListPriceAllUnit
            KpGridW1.Grid.Rows(j).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(j).ListPriceAllUnit
            KpGridW1.Grid.Rows(j).Cells(GrdTag_BCN).Value = vchData.GridInfo(j).BCN
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Para1).Value = vchData.GridInfo(j).Para1
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Para2).Value = vchData.GridInfo(j).Para2
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Para3).Value = vchData.GridInfo(j).Para3
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Para4).Value = vchData.GridInfo(j).Para4
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Para5).Value = vchData.GridInfo(j).Para5

            ' Free alternate quantity follows the same sign rule and is formatted with the main
            ' quantity decimals.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or
                            InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                'Subtract
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat((vchData.GridInfo(j).FreeAU * (-1)), GlobalConstant.ConfInventoryVij.QtyDecimal)

            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                'Add
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)

            End If


            KpGridW1.Grid.Rows(j).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' The raw conversion-type code is stored first. For codes 0 to 3 it is replaced below
            ' by a readable pair of unit names.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(j).ConFTypeSU

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or
                            InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                'Subtract
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat((vchData.GridInfo(j).FreeSU * (-1)), GlobalConstant.ConfInventoryVij.QtyDecimal)

            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                'Add
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)

            End If

            ' List and net prices use the item-price decimals, while main, alternate and sub
            ' quantities each use their own decimal setting.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)

            KpGridW1.Grid.Rows(j).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ' GrdTag_Unit holds the unit the row was entered in. The next lines store the item's
            ' main, alternate and sub unit names so that the Qty cell can be chosen by comparing
            ' names.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Unit).Value = vchData.GridInfo(j).GrdTag_UnitName
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(j).MainUnitName
            KpGridW1.Grid.Rows(j).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(j).AltUnitName
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(j).SubUnitName


            ' For work-order vouchers the entry unit is forced to the main unit, so the Qty chosen
            ' below is always MainQty.
            If txtType2.TextBox1.Text = "Against Work Order" Then KpGridW1.Grid.Rows(j).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_MainUnit).Value


            ' Qty shows the quantity in the entry unit, chosen by comparing unit names in the
            ' order main, alternate, sub, and the first match wins. If the alternate unit has the
            ' same name as the main unit, MainQty is used. For example, Unit "Box" with MainUnit
            ' "Pcs" and AltUnit "Box" gives AltQty, formatted with the alternate decimals. If no
            ' name matches, Qty is left unchanged. Unlike the free quantity, Qty is not negated
            ' for these types.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                If KpGridW1.Grid.Rows(j).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(j).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(j).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(j).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(j).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(j).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If
                'Subtract
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).FreeQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(j).FreeUnitName

            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                'Add
                If KpGridW1.Grid.Rows(j).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(j).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(j).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(j).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(j).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(j).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If

                ' For the adding types the free quantity is shown as stored, with the main
                ' quantity decimals.
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(j).FreeUnitName
            End If

            ' The alternate conversion label reads alternate/main for code 0 and main/alternate
            ' for code 1, so units Box and Pcs give "Box/Pcs" or "Pcs/Box". Any other code leaves
            ' the cell as it was.
            If vchData.GridInfo(j).ConFTypeAU = 0 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(j).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfo(j).ConFTypeAU = 1 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(j).Cells(GrdTag_AltUnit).Value
            End If
            ' The sub-unit conversion label works as follows: code 0 gives sub/alternate, 1 gives
            ' alternate/sub, 2 gives sub/main and 3 gives main/sub. With SubUnit "Pkt" and
            ' MainUnit "Box", code 2 shows "Pkt/Box". Codes outside 0 to 3 keep the raw code
            ' written earlier.
            If vchData.GridInfo(j).ConFTypeSU = 0 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(j).Cells(GrdTag_AltUnit).Value
            End If
            If vchData.GridInfo(j).ConFTypeSU = 1 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(j).Cells(GrdTag_SubUnit).Value
            End If
            If vchData.GridInfo(j).ConFTypeSU = 2 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(j).Cells(GrdTag_MainUnit).Value
            End If
            If vchData.GridInfo(j).ConFTypeSU = 3 Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(j).Cells(GrdTag_SubUnit).Value
            End If

            KpGridW1.Grid.Rows(j).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(j).ItemDisStrature
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(j).ItemMarkStrature
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MC).Value = vchData.GridInfo(j).MatCentName


            'If num of Multi Add Fields changed, then Position of 'NetAmt' of InvoiceLine of next line will change
            If IsArray(udtAddFieldMultiple_Details(j).Info) Then
                ' Only the first entry of the row's additional-field list is shown, and only when
                ' that list has been allocated as an array. Otherwise the three cells keep their
                ' previous values.
                KpGridW1.Grid.Rows(j).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(j).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(j).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(j).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(j).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(j).Info(0).AddfldNumber3
            End If

            ' The three free-quantity cells are written once more, now formatted with the quantity
            ' decimals, so the raw FreeMU written near the top of the loop is replaced here.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                'Subtract
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat((vchData.GridInfo(j).FreeMU * (-1)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat((vchData.GridInfo(j).FreeAU * (-1)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat((vchData.GridInfo(j).FreeSU * (-1)), GlobalConstant.ConfInventoryVij.QtyDecimal)


            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                'Add
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfo(j).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)

            End If

            ' tmpUdtVchInfo(j) receives the row's additional fields and its twenty descriptions,
            ' with Desc1 going to ItemDesc(0) and Desc20 to ItemDesc(19). ItemDesc must therefore
            ' have at least twenty slots.
            tmpUdtVchInfo(j).AddFld = vchData.GridInfo(j).AddFld
            tmpUdtVchInfo(j).ItemDesc(0).DesciptionValue = vchData.GridInfo(j).Desc1
            tmpUdtVchInfo(j).ItemDesc(1).DesciptionValue = vchData.GridInfo(j).Desc2
            tmpUdtVchInfo(j).ItemDesc(2).DesciptionValue = vchData.GridInfo(j).Desc3
            tmpUdtVchInfo(j).ItemDesc(3).DesciptionValue = vchData.GridInfo(j).Desc4
            tmpUdtVchInfo(j).ItemDesc(4).DesciptionValue = vchData.GridInfo(j).Desc5
            tmpUdtVchInfo(j).ItemDesc(5).DesciptionValue = vchData.GridInfo(j).Desc6
            tmpUdtVchInfo(j).ItemDesc(6).DesciptionValue = vchData.GridInfo(j).Desc7
            tmpUdtVchInfo(j).ItemDesc(7).DesciptionValue = vchData.GridInfo(j).Desc8
            tmpUdtVchInfo(j).ItemDesc(8).DesciptionValue = vchData.GridInfo(j).Desc9
            tmpUdtVchInfo(j).ItemDesc(9).DesciptionValue = vchData.GridInfo(j).Desc10
            tmpUdtVchInfo(j).ItemDesc(10).DesciptionValue = vchData.GridInfo(j).Desc11
            tmpUdtVchInfo(j).ItemDesc(11).DesciptionValue = vchData.GridInfo(j).Desc12
            tmpUdtVchInfo(j).ItemDesc(12).DesciptionValue = vchData.GridInfo(j).Desc13
            tmpUdtVchInfo(j).ItemDesc(13).DesciptionValue = vchData.GridInfo(j).Desc14
            tmpUdtVchInfo(j).ItemDesc(14).DesciptionValue = vchData.GridInfo(j).Desc15
            tmpUdtVchInfo(j).ItemDesc(15).DesciptionValue = vchData.GridInfo(j).Desc16
            tmpUdtVchInfo(j).ItemDesc(16).DesciptionValue = vchData.GridInfo(j).Desc17
            tmpUdtVchInfo(j).ItemDesc(17).DesciptionValue = vchData.GridInfo(j).Desc18
            tmpUdtVchInfo(j).ItemDesc(18).DesciptionValue = vchData.GridInfo(j).Desc19
            tmpUdtVchInfo(j).ItemDesc(19).DesciptionValue = vchData.GridInfo(j).Desc20


            KpGridW1.Grid.Rows(j).Cells(GrdTag_Para1).Value = vchData.GridInfo(j).Para1
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Para2).Value = vchData.GridInfo(j).Para2
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Para3).Value = vchData.GridInfo(j).Para3
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Para4).Value = vchData.GridInfo(j).Para4
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Para5).Value = vchData.GridInfo(j).Para5


            ' Net amount uses the configured currency decimals, while tax percentages and tax
            ' amounts are fixed at two decimals.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

            KpGridW1.Grid.Rows(j).Cells(GrdTag_IGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).IGSTPer, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_CGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).CGSTPer, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).SGSTPer, 2)


            KpGridW1.Grid.Rows(j).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).IGSTAmt, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).CGSTAmt, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).SGSTAmt, 2)

            KpGridW1.Grid.Rows(j).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).ListPriceAU, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).ListPriceSU, 2)
            ' The five discount cells are written with two decimals before discountDecimalsetting
            ' is called for the row.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Discount1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Discount1, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Discount2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Discount2, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Discount3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Discount3, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Discount4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Discount4, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Discount5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Discount5, 2)
            ' Called only after all five discount cells of row j are filled, and before the markup
            ' cells are written.
            discountDecimalsetting(j)
            ' Markup values use the item discount-price decimals rather than the fixed two used
            ' for discounts.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Markup1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Markup2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Markup3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Markup4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Markup5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).DisAmt1, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).DisAmt2, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).DisAmt3, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).DisAmt4, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).DisAmt5, 2)

            KpGridW1.Grid.Rows(j).Cells(GrdTag_Markup1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Markup2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Markup3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Markup4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Markup5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Markamt1, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MarkAmt2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Markamt2, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MarkAmt3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Markamt3, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MarkAmt4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Markamt4, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MarkAmt5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).Markamt5, 2)
            ' TotalDis and TotalMrk are set in formatted form here and overwritten further down
            ' with the unformatted totals, which are the values the cells finally hold.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_TotalDis).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).TotalDiscount, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_TotalMrk).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).TotalMarkup, 2)

            KpGridW1.Grid.Rows(j).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).IGSTAmt, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).CGSTAmt, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).SGSTAmt, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ItemMRP).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).ItemMRP, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ' RatePerUnit is taken from the list-price cell that matches the per-unit selection,
            ' tested in the order main, alternate, sub, and the first match wins. A selection
            ' equal to AltUnit copies the ListPriceAU cell, reformatted with the alternate
            ' decimals. If the selection matches no unit name, RatePerUnit keeps the all-unit list
            ' price set earlier.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(j).PerUnitSelectionName
            If KpGridW1.Grid.Rows(j).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(j).Cells(GrdTag_ListPriceMU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf KpGridW1.Grid.Rows(j).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(j).Cells(GrdTag_ListPriceAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridW1.Grid.Rows(j).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(j).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(j).Cells(GrdTag_ListPriceSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If

            ' The per-unit net prices for main, alternate and sub units all use the item-price
            ' decimals.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' These values are written as stored, without formatting.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(j).TotalDiscount
            KpGridW1.Grid.Rows(j).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(j).AfterDiscount
            KpGridW1.Grid.Rows(j).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(j).TotalMarkup
            KpGridW1.Grid.Rows(j).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfo(j).AmtBeforeTax, 2)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(j).TaxAmt
            KpGridW1.Grid.Rows(j).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(j).HSNCode
            KpGridW1.Grid.Rows(j).Cells(GrdTag_TaxType).Value = vchData.GridInfo(j).TaxType
            ' Per-row salesman names, modes, percentages, amounts and applied flags are copied
            ' unchanged from the loaded row.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(j).Saleman1
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(j).Saleman2
            KpGridW1.Grid.Rows(j).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(j).Saleman3
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(j).SalemanMode1
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(j).SalemanMode2
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(j).SalemanMode3
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(j).SalemanPer1
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(j).SalemanPer2
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(j).SalemanPer3
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(j).SalemanAmt1
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(j).SalemanAmt2
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(j).SalemanAmt3
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(j).SpcSalemanApplied1
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(j).SpcSalemanApplied2
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(j).SpcSalemanApplied3

            ' The tax type text comes from the form-level udtInventryGridDetails(j), not from the
            ' loaded row. Codes 0 to 4 map to the five labels, and any other code leaves the raw
            ' TaxType written above.
            If udtInventryGridDetails(j).TaxType = 0 Then KpGridW1.Grid.Rows(j).Cells(GrdTag_TaxType).Value = "Exempt"
            If udtInventryGridDetails(j).TaxType = 1 Then KpGridW1.Grid.Rows(j).Cells(GrdTag_TaxType).Value = "Zero Rated"
            If udtInventryGridDetails(j).TaxType = 2 Then KpGridW1.Grid.Rows(j).Cells(GrdTag_TaxType).Value = "Nil Rated"
            If udtInventryGridDetails(j).TaxType = 3 Then KpGridW1.Grid.Rows(j).Cells(GrdTag_TaxType).Value = "Non GST"
            If udtInventryGridDetails(j).TaxType = 4 Then KpGridW1.Grid.Rows(j).Cells(GrdTag_TaxType).Value = "Taxable"

            ' Multi-currency amounts, currency code and rate are likewise read from
            ' udtInventryGridDetails(j) rather than from vchData.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(j).AmtBeforTax_MultiCurr
            KpGridW1.Grid.Rows(j).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(j).IGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(j).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(j).CessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(j).ACessIGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(j).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(j).CGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(j).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(j).SGSTAmt_MultiCurr
            KpGridW1.Grid.Rows(j).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(j).TaxAmt_MultiCurr
            KpGridW1.Grid.Rows(j).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(j).NetAmt_MultiCurr
            KpGridW1.Grid.Rows(j).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(j).CurrencyCode
            KpGridW1.Grid.Rows(j).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(j).CurrencyRate

            ' Account names for the five discount slots and the five markup slots are copied as
            ' stored, followed by their amounts.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfo(j).DiscountAccount1
            KpGridW1.Grid.Rows(j).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfo(j).DiscountAccount2
            KpGridW1.Grid.Rows(j).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfo(j).DiscountAccount3
            KpGridW1.Grid.Rows(j).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfo(j).DiscountAccount4
            KpGridW1.Grid.Rows(j).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfo(j).DiscountAccount5

            KpGridW1.Grid.Rows(j).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfo(j).MarkupAccount1
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfo(j).MarkupAccount2
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfo(j).MarkupAccount3
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfo(j).MarkupAccount4
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfo(j).MarkupAccount5

            KpGridW1.Grid.Rows(j).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfo(j).DiscountAmount1
            KpGridW1.Grid.Rows(j).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfo(j).DiscountAmount2
            KpGridW1.Grid.Rows(j).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfo(j).DiscountAmount3
            KpGridW1.Grid.Rows(j).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfo(j).DiscountAmount4
            KpGridW1.Grid.Rows(j).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfo(j).DiscountAmount5

            KpGridW1.Grid.Rows(j).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfo(j).MarkupAmount1
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfo(j).MarkupAmount2
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfo(j).MarkupAmount3
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfo(j).MarkupAmount4
            KpGridW1.Grid.Rows(j).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfo(j).MarkupAmount5

            ' Original tax categories and the posting accounts for IGST, CGST, SGST, Cess and
            ' ACess are copied unchanged.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(j).ItemOrginalTaxCategory_IGST
            KpGridW1.Grid.Rows(j).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(j).ItemOrginalTaxCategory_CGST
            KpGridW1.Grid.Rows(j).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(j).ItemOrginalTaxCategory_SGST

            KpGridW1.Grid.Rows(j).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(j).AccPostTax_IGST
            KpGridW1.Grid.Rows(j).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(j).AccPostTax_CGST
            KpGridW1.Grid.Rows(j).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(j).AccPostTax_SGST
            KpGridW1.Grid.Rows(j).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(j).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(j).AccPostTaxableNameACess

            KpGridW1.Grid.Rows(j).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(j).ItemAfterBSundryAdjustment
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(j).ItemMultiPriceLst

            ' Price-list selection is skipped for work-order, requisition, indent,
            ' production-order and job-order vouchers. These are recognised by their exact display
            ' text in txtType2.
            If txtType2.TextBox1.Text <> "Against Work Order" And
                    txtType2.TextBox1.Text <> "Against Requisition" And
                    txtType2.TextBox1.Text <> "Against Indent" And
                    txtType2.TextBox1.Text <> "Against Production Order" And
                    txtType2.TextBox1.Text <> "Against Requisition" And
                    txtType2.TextBox1.Text <> "Job Order" Then
                ' A stored index of -10, or a price list with a single entry, is reset to 0 in
                ' vchData itself, so the first list entry is used. With three entries and index 2,
                ' the third entry is selected. With index 5 nothing is selected, and the cell
                ' keeps the raw 5 written above. The shared list box serves as a lookup table, so
                ' after the loop its selection is left at the last row's index.
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(j).ItemMultiPriceLst = -10 Then vchData.GridInfo(j).ItemMultiPriceLst = 0
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(j).ItemMultiPriceLst Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(j).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(j).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(j).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(j).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If

            End If
            ' For type 5 vouchers raised against an indent, the copied list price is replaced by
            ' C_MS.ItemCosting, using the row's material centre, the voucher date and the Qty
            ' cell. The all-unit net price is set to the same figure with two decimals, and
            ' GridCellEditCalculate is then run for the list-price column of this row.
            If (InventryVchtype = 5 And (txtType2.TextBox1.Text = "Against Indent")) Then
                KpGridW1.Grid.Rows(j).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(j).ItemCode, vchData.GridInfo(j).MatCentCode, vchData.VchDate, KpGridW1.Grid.Rows(j).Cells(GrdTag_Qty).Value, 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(j).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(j).Cells(GrdTag_ListPriceMU).Value, 2)
                GridCellEditCalculate(GrdTag_ListPriceMU, j, True)
            End If
            KpGridW1.Grid.Rows(j).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(j).GrdTag_RefGrpName
            ' Credit days go through Val, so a blank or non-numeric value becomes 0 instead of
            ' raising an error.
            KpGridW1.Grid.Rows(j).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(j).GrdTag_RefGrpCreditDays)
            KpGridW1.Grid.Rows(j).Cells(GrdTag_NotionalAmt).Value = vchData.GridInfo(j).NotionalAmt
            KpGridW1.Grid.Rows(j).Cells(GrdTag_NotionalPer).Value = vchData.GridInfo(j).NotionalPer

            'For ReCalculate
            KpGridW1.Grid.Rows(j).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(j).ItemSerialNo
            ' The row's serial number is set first. Then Update_GridValues is called with the Qty
            ' column, followed by the additional-field, form-total and GST calls. These calls run
            ' only after every cell of the row has been written, and they run once per row rather
            ' than once after the loop.
            Update_GridValues(j, GrdTag_Qty, False, True, True, False)

            InsertModifyGridAddFeildChanges(j)


            UpdateFormTotalLabel(True)

            UpdateGSTSetting(j, 0, False)

            ' Moving the current cell to row j keeps the grid's current row in step with the row
            ' just loaded.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(j).Cells(0)

            ' VchBinItem rows are numbered from 1, so row j = 0 is GridSrNo 1. The existing entry
            ' for this form and row is deleted before inserting, so loading twice does not leave
            ' duplicates.
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & j + 1 & " ", 1)

            If txtMatCent2.Visible = False Then
                ' The insert lists its values by position with no column names, so their order
                ' must follow the VchBinItem column order. Both bin codes come from the row's
                ' material centre. Each quantity adds its free quantity, so MainQty 10 with FreeMU
                ' -2 stores 8, and NetAmt is written three times. CDbl parses the formatted cell
                ' text, so each of these cells must hold numeric text.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & j + 1 & ", 1  ," & vchData.GridInfo(j).ItemCode & " ," & vchData.GridInfo(j).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(j).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(j).MatCentCode) & "," & (CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeMU).Value)) & "," & (CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeAU).Value)) & "," & (CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeSU).Value)) & "," & CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                ' When txtMatCent2 is visible, the second bin code is derived from vchData.Party
                ' instead of the row's material centre. Everything else matches the insert above.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & j + 1 & ", 1  ," & vchData.GridInfo(j).ItemCode & " ," & vchData.GridInfo(j).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(j).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & (CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeMU).Value)) & "," & (CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeAU).Value)) & "," & (CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_FreeSU).Value)) & "," & CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(j).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            End If


        Next

        '----------------BS

        k = 0
        K1 = 0

        ' This first pass over bill sundries writes up to 100 rows into KpGridW2 and stops at the
        ' first BSCode of 0. The Nothing check is inside the loop, so a missing array ends the
        ' pass at once.
        For K1 = 0 To 99

            If IsNothing(vchData.GridBSInfo) Then Exit For

            If vchData.GridBSInfo(K1).BSCode = 0 Then Exit For
            KpGridW2.Grid.Rows(K1).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(K1).BSundryName
            KpGridW2.Grid.Rows(K1).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(K1).Calculate
            KpGridW2.Grid.Rows(K1).Cells(GrdTag_BSAtRate).Value = GlobalConstant.KPCurrencyFormat(vchData.GridBSInfo(K1).Percentage, 2)
            KpGridW2.Grid.Rows(K1).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(K1).Calculate
            KpGridW2.Grid.Rows(K1).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(K1).BSType
            ' The sundry amount uses the configured currency decimals, and its rate uses two
            ' decimals.
            KpGridW2.Grid.Rows(K1).Cells(GrdTag_BSAmount).Value = GlobalConstant.KPCurrencyFormat(vchData.GridBSInfo(K1).Amount, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW2.Grid.Rows(K1).Cells(GrdTag_BSAccountPost).Value = GlobalConstant.KPCurrencyFormat(vchData.GridBSInfo(K1).AccountPost, 2)
            KpGridW2.Grid.Rows(K1).Cells(GrdTag_AccountPartyPost).Value = GlobalConstant.KPCurrencyFormat(vchData.GridBSInfo(K1).AccountPartyPost, 2)

            ' The rate marker shows how the sundry is fed: "%" for a percentage, "/MU" per main
            ' quantity, "/AU" per alternate quantity and "/SU" per sub quantity. For any other
            ' kind, both the marker and the rate cell are blanked.
            If vchData.GridBSInfo(K1).BSPerRs = GlobalConstant.BSFedAs_Percentage Then
                KpGridW2.Grid.Rows(K1).Cells(GrdTag_BSPerRs).Value = "%"
            ElseIf vchData.GridBSInfo(K1).BSPerRs = GlobalConstant.BSFedAs_PerMainQty Then
                KpGridW2.Grid.Rows(K1).Cells(GrdTag_BSPerRs).Value = "/MU"
            ElseIf vchData.GridBSInfo(K1).BSPerRs = GlobalConstant.BSFedAs_PerAltQty Then
                KpGridW2.Grid.Rows(K1).Cells(GrdTag_BSPerRs).Value = "/AU"
            ElseIf vchData.GridBSInfo(K1).BSPerRs = GlobalConstant.BSFedAs_PerSubQty Then
                KpGridW2.Grid.Rows(K1).Cells(GrdTag_BSPerRs).Value = "/SU"
            Else
                KpGridW2.Grid.Rows(K1).Cells(GrdTag_BSPerRs).Value = ""
                KpGridW2.Grid.Rows(K1).Cells(GrdTag_BSAtRate).Value = ""
            End If


            ' The multi-currency amount, currency code, rate and adjustment value of the sundry
            ' are copied as stored.
            KpGridW2.Grid.Rows(K1).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(K1).BS_MultiCurrency
            KpGridW2.Grid.Rows(K1).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(K1).BS_CurrCode
            KpGridW2.Grid.Rows(K1).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(K1).BS_CurrRate

            KpGridW2.Grid.Rows(K1).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(K1).BS_Adjustment

            ' Sundries with BS_NonAffectiveNature = 1 get a star in the row header after their
            ' 1-based number, so index 2 shows "3 *". ToString applies only to the literal, and
            ' the number is joined on with &.
            If vchData.GridBSInfo(K1).BS_NonAffectiveNature = 1 Then
                KpGridW2.Grid.Rows(K1).HeaderCell.Value = (K1 + 1) & " *".ToString()
            End If

        Next K1

        K2 = 0
        K3 = 0
        K4 = 0
        ' This second pass over the same sundry rows runs only after all of them are in the grid,
        ' so each UpdateBSunRowSetting call sees the full list. NewItemSkip_Function is set to
        ' True before every call, so each call starts with it True whatever the previous call
        ' left.
        For K2 = 0 To 99
            If IsNothing(vchData.GridBSInfo) Then Exit For

            If vchData.GridBSInfo(K2).BSCode = 0 Then Exit For
            NewItemSkip_Function = True
            UpdateBSunRowSetting(K2, GrdTag_BSAmount, True, True)

        Next K2

        ' K is the same variable as the k declared above, because VB names ignore case. K and K5
        ' index the consumed-item array.
        K = 0
        K5 = 0
        ' F will hold the number of consumed rows and serves as the divisor for the progress bar
        ' in the consumed loop.
        Dim F As Integer = 0

        ' The whole consumed-item section, including its temp-table writes and its recalculation
        ' pass, is skipped when GridInfoConsumed is not an array.
        If IsArray(vchData.GridInfoConsumed) Then

            ' Counts consumed rows up to the first zero ItemCode, so four consumed items give F =
            ' 4.
            For K = 0 To 999
                If vchData.GridInfoConsumed(K).ItemCode = 0 Then
                    Exit For
                End If
                F = F + 1
            Next

            ' Fills KpGridConsumed the same way the item loop fills the main grid, with the
            ' differences noted below. As in the item loop, a first row with ItemCode 0 ends the
            ' loop before the progress division, so F is never 0 inside it.
            For K5 = 0 To 999
                If vchData.GridInfoConsumed(K5).ItemCode = 0 Then
                    Exit For
                End If

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(K5).ItemName
                ' The first consumed item's picture replaces the one set from the main grid's
                ' first item, because both loops set the same controls at index 0.
                If K5 = 0 And ItemImage.Enabled = True Then ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ItmName).Value & ".jpg"
                If K5 = 0 And PictureBox1.Enabled = True Then PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ItmName).Value & ".jpg"
                KpBackScreen1.ProgBar.Visible = True
                ' Progress uses F, so with F = 4 the bar shows 0, 25, 50 and 75.
                KpBackScreen1.ProgBar.Value = (K5 * 100 / F)
                Application.DoEvents()
                ' Unlike the main grid, the master alias here is taken from the stored
                ' ItemAliasName instead of being looked up by item code.
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(K5).ItemAliasName
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(K5).ItemAlias
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(K5).AccPostName_name

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(K5).ItemPriceCategory
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(K5).ItemCode))
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or
                            InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    'Subtract
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(K5).FreeMU * (-1)
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(K5).FreeMU * (-1)

                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    'Add
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(K5).FreeMU
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(K5).FreeMU

                End If

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ConFAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).ConFAU, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(K5).ListPriceAllUnit
                ' RatePerUnit starts from the row's own stored RatePerUnit here, not from the
                ' all-unit list price as in the main grid.
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(K5).RatePerUnit

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(K5).BCN
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(K5).Para1
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(K5).Para2
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(K5).Para3
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(K5).Para4
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(K5).Para5

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or
                             InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    'Subtract
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat((vchData.GridInfoConsumed(K5).FreeAU * (-1)), GlobalConstant.ConfInventoryVij.QtyDecimal)

                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    'Add
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)

                End If

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ConFSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).ConFSU, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(K5).ConFTypeSU


                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or
                            InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    'Subtract
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat((vchData.GridInfoConsumed(K5).FreeSU * (-1)), GlobalConstant.ConfInventoryVij.QtyDecimal)

                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    'Add
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).ListPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(K5).GrdTag_UnitName
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(K5).MainUnitName
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(K5).AltUnitName
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(K5).SubUnitName
                ' Work-order vouchers force the entry unit to the main unit here as well, so Qty
                ' below is MainQty.
                If txtType2.TextBox1.Text = "Against Work Order" Then KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MainUnit).Value


                ' Quantity in the entry unit is chosen by name with main, alternate, sub
                ' precedence, and free quantities follow the same sign rule as in the main grid.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    If KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If
                    'Subtract
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).FreeQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(K5).FreeUnitName

                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    'Add
                    If KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).AltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).SubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    End If

                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeQty).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).FreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(K5).FreeUnitName
                End If

                If vchData.GridInfoConsumed(K5).ConFTypeAU = 0 Then
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MainUnit).Value
                End If
                If vchData.GridInfoConsumed(K5).ConFTypeAU = 1 Then
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AltUnit).Value
                End If
                If vchData.GridInfoConsumed(K5).ConFTypeSU = 0 Then
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AltUnit).Value
                End If
                If vchData.GridInfoConsumed(K5).ConFTypeSU = 1 Then
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SubUnit).Value
                End If
                If vchData.GridInfoConsumed(K5).ConFTypeSU = 2 Then
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MainUnit).Value
                End If
                If vchData.GridInfoConsumed(K5).ConFTypeSU = 3 Then
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SubUnit).Value
                End If

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(K5).ItemDisStrature
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(K5).ItemMarkStrature

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(K5).MatCentName


                'If num of Multi Add Fields changed, then Position of 'NetAmt' of InvoiceLine of next line will change
                If IsArray(udtAddFieldMultiple_Details(K5).Info) Then
                    ' Additional fields are read from udtAddFieldMultiple_Details at the consumed
                    ' row's own index K5, and only the first entry is shown.
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(K5).Info(0).AddfldNumber1
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(K5).Info(0).AddfldNumber2
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(K5).Info(0).AddfldNumber3
                End If

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    'Subtract
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat((vchData.GridInfoConsumed(K5).FreeMU * (-1)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat((vchData.GridInfoConsumed(K5).FreeAU * (-1)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat((vchData.GridInfoConsumed(K5).FreeSU * (-1)), GlobalConstant.ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    'Add
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).FreeMU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).FreeAU, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPQuantityFormat(vchData.GridInfoConsumed(K5).FreeSU, GlobalConstant.ConfInventoryVij.QtyDecimal)

                End If

                ' Descriptions Desc1 to Desc20 fill ItemDesc(0) to ItemDesc(19) of
                ' tmpUdtVchInfo(K5). These are the same slots the item loop fills for its row K5.
                tmpUdtVchInfo(K5).AddFld = vchData.GridInfoConsumed(K5).AddFld
                tmpUdtVchInfo(K5).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(K5).Desc1
                tmpUdtVchInfo(K5).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(K5).Desc2
                tmpUdtVchInfo(K5).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(K5).Desc3
                tmpUdtVchInfo(K5).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(K5).Desc4
                tmpUdtVchInfo(K5).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(K5).Desc5
                tmpUdtVchInfo(K5).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(K5).Desc6
                tmpUdtVchInfo(K5).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(K5).Desc7
                tmpUdtVchInfo(K5).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(K5).Desc8
                tmpUdtVchInfo(K5).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(K5).Desc9
                tmpUdtVchInfo(K5).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(K5).Desc10
                tmpUdtVchInfo(K5).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(K5).Desc11
                tmpUdtVchInfo(K5).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(K5).Desc12
                tmpUdtVchInfo(K5).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(K5).Desc13
                tmpUdtVchInfo(K5).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(K5).Desc14
                tmpUdtVchInfo(K5).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(K5).Desc15
                tmpUdtVchInfo(K5).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(K5).Desc16
                tmpUdtVchInfo(K5).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(K5).Desc17
                tmpUdtVchInfo(K5).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(K5).Desc18
                tmpUdtVchInfo(K5).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(K5).Desc19
                tmpUdtVchInfo(K5).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(K5).Desc20


                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(K5).Para1
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(K5).Para2
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(K5).Para3
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(K5).Para4
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(K5).Para5

                ' Net amount uses the configured currency decimals, while tax figures and unit
                ' list prices use two.
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).NetAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_IGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).IGSTPer, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_CGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).CGSTPer, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SGSTPer).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).SGSTPer, 2)

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).SGSTAmt, 2)

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).ListPriceAU, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).ListPriceSU, 2)

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Discount1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Discount1, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Discount2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Discount2, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Discount3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Discount3, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Discount4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Discount4, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Discount5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Discount5, 2)
                discountDecimalsetting(K5)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Markup1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Markup2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Markup3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Markup4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Markup5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_DisAmt1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).DisAmt1, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_DisAmt2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).DisAmt2, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_DisAmt3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).DisAmt3, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_DisAmt4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).DisAmt4, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_DisAmt5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).DisAmt5, 2)

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Markup1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Markup1, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Markup2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Markup2, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Markup3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Markup3, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Markup4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Markup4, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Markup5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Markup5, GlobalConstant.ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MarkAmt1).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Markamt1, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MarkAmt2).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Markamt2, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MarkAmt3).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Markamt3, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MarkAmt4).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Markamt4, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MarkAmt5).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).Markamt5, 2)

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_TotalDis).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).TotalDiscount, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_TotalMrk).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).TotalMarkup, 2)

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_IGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_CGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SGSTAmt).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).SGSTAmt, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ItemMRP).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).ItemMRP, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).NetPriceAllUnit, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(K5).PerUnitSelectionName
                ' Here the three unit tests are separate If statements, so when unit names
                ' coincide the last match wins, in the order sub over alternate over main. This is
                ' the reverse of the main grid. The price is formatted with two decimals.
                If KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ListPriceMU).Value, 2)
                End If
                If KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ListPriceAU).Value, 2)
                End If
                If KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ListPriceSU).Value, 2)
                End If

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).NetPriceMU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).NetPriceAU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).NetPriceSU, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

                ' These totals overwrite the formatted values written above with the stored,
                ' unformatted ones.
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(K5).TotalDiscount
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(K5).AfterDiscount
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(K5).TotalMarkup
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AmtBeforTax).Value = GlobalConstant.KPCurrencyFormat(vchData.GridInfoConsumed(K5).AmtBeforeTax, 2)
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(K5).TaxAmt
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(K5).HSNCode
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(K5).TaxType

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(K5).Saleman1
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(K5).Saleman2
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(K5).Saleman3
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(K5).SalemanMode1
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(K5).SalemanMode2
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(K5).SalemanMode3
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(K5).SalemanPer1
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(K5).SalemanPer2
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(K5).SalemanPer3
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(K5).SalemanAmt1
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(K5).SalemanAmt2
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(K5).SalemanAmt3
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(K5).SpcSalemanApplied1
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(K5).SpcSalemanApplied2
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(K5).SpcSalemanApplied3

                ' The tax type text is read from udtInventryGridDetails at index K5, and codes 0
                ' to 4 map to the same five labels as in the main grid.
                If udtInventryGridDetails(K5).TaxType = 0 Then KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_TaxType).Value = "Exempt"
                If udtInventryGridDetails(K5).TaxType = 1 Then KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_TaxType).Value = "Zero Rated"
                If udtInventryGridDetails(K5).TaxType = 2 Then KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_TaxType).Value = "Nil Rated"
                If udtInventryGridDetails(K5).TaxType = 3 Then KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_TaxType).Value = "Non GST"
                If udtInventryGridDetails(K5).TaxType = 4 Then KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_TaxType).Value = "Taxable"

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(K5).AmtBeforTax_MultiCurr
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(K5).IGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(K5).CessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(K5).ACessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(K5).CGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(K5).SGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(K5).TaxAmt_MultiCurr
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(K5).NetAmt_MultiCurr
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(K5).CurrencyCode
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(K5).CurrencyRate

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(K5).DiscountAccount1
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(K5).DiscountAccount2
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(K5).DiscountAccount3
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(K5).DiscountAccount4
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(K5).DiscountAccount5

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(K5).MarkupAccount1
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(K5).MarkupAccount2
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(K5).MarkupAccount3
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(K5).MarkupAccount4
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(K5).MarkupAccount5

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(K5).DiscountAmount1
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(K5).DiscountAmount2
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(K5).DiscountAmount3
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(K5).DiscountAmount4
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(K5).DiscountAmount5

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(K5).MarkupAmount1
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(K5).MarkupAmount2
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(K5).MarkupAmount3
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(K5).MarkupAmount4
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(K5).MarkupAmount5

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(K5).ItemOrginalTaxCategory_IGST
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(K5).ItemOrginalTaxCategory_CGST
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(K5).ItemOrginalTaxCategory_SGST
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(K5).AccPostTax_IGST
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(K5).AccPostTax_CGST
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(K5).AccPostTax_SGST
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(K5).ItemAfterBSundryAdjustment
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(K5).ItemMultiPriceLst

                If txtType2.TextBox1.Text <> "Against Work Order" And
                        txtType2.TextBox1.Text <> "Against Requisition" And
                        txtType2.TextBox1.Text <> "Against Indent" And
                        txtType2.TextBox1.Text <> "Against Production Order" And
                        txtType2.TextBox1.Text <> "Against Requisition" And
                        txtType2.TextBox1.Text <> "Job Order" Then
                    ' Only -10 is reset to 0 here. Unlike the main grid, a price list with a
                    ' single entry does not force index 0.
                    If vchData.GridInfoConsumed(K5).ItemMultiPriceLst = -10 Then vchData.GridInfoConsumed(K5).ItemMultiPriceLst = 0
                    If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(K5).ItemMultiPriceLst Then
                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(K5).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(K5).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If

                End If
                If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                    ' As in the main grid, type 5 vouchers against an indent take their list price
                    ' from C_MS.ItemCosting, using the Qty cell of this consumed row.
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(K5).ItemCode, vchData.GridInfoConsumed(K5).MatCentCode, vchData.VchDate, KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_Qty).Value, 0, 0), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ListPriceMU).Value, 2)
                    GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                End If
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(K5).GrdTag_RefGrpName
                ' Val turns a blank or non-numeric credit-days value into 0.
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(K5).GrdTag_RefGrpCreditDays)

                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_NotionalAmt).Value = vchData.GridInfoConsumed(K5).NotionalAmt
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_NotionalPer).Value = vchData.GridInfoConsumed(K5).NotionalPer

                'For FEC
                KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(K5).ItemSerialNo

                ' Each consumed row has a tran2 record keyed by FormID and SrNo = K5 + 1000, so
                ' row 0 uses 1000 and row 3 uses 1003. When no record exists, a skeleton with only
                ' FormID and SrNo is inserted, so the UPDATE statements that follow always find a
                ' row.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & K5 + 1000, 1)
                If rss_vchData2.RecordCount = 0 Then
                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & K5 + 1000 & " )"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If

                ' This update is filtered by FormID alone, so it clears BSunOtherNature on every
                ' tran2 record of this form. It is repeated once for each consumed row.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' The account cell's name is turned back into a master code for both
                ' ItemAccountPost and AccPostName. PerUnitSelection, UnitSelection and FreeUnit
                ' are all set to the main unit code, so the consumed row's tran2 record is always
                ' expressed in main units.
                tmpQry_vchdata = "UPDATE tran2 SET ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AccountPost).Value, 2, 0) &
                                    " , AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(K5).Cells(GrdTag_AccountPost).Value, 2, 0) &
                                    ", SubUnit = " & vchData.GridInfoConsumed(K5).SubUnit &
                                    ", AltUnit = " & vchData.GridInfoConsumed(K5).AltUnit &
                                    ", MainUnit = " & vchData.GridInfoConsumed(K5).MainUnit &
                                    ", PerUnitSelection = " & vchData.GridInfoConsumed(K5).MainUnit &
                                    ", UnitSelection = " & vchData.GridInfoConsumed(K5).MainUnit &
                                    ", FreeUnit = " & vchData.GridInfoConsumed(K5).MainUnit &
                                    ", MatCentCode = " & vchData.GridInfoConsumed(K5).MatCentCode &
                                    " where SrNo = " & K5 + 1000 & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' The notional calculation basis comes from the global
                ' GlobalVariables.GlobalTmpNotionalCalOn, so every consumed row gets the same
                ' value.
                tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalVariables.GlobalTmpNotionalCalOn & " where SrNo = " & K5 + 1000 & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Runs only once the row's grid cells and its tran2 record are both in place.
                UpdateRowSetting_Consumed(K5, GrdTag_ItmName, 0)
                InsertModifyGridAddFeildChanges(K5)


                ' Making row K5 current is what ties the bin-item statements below to this row,
                ' because they index by CurrentRow.Index rather than by K5.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(K5).Cells(0)

                ' Consumed bin rows are numbered CurrentRow.Index + 1001, so row 0 is 1001. This
                ' keeps them apart from the main grid's GridSrNo values, which run from 1 to at
                ' most 1000. The existing entry is deleted first.
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)

                If txtMatCent2.Visible = False Then
                    ' This insert is also positional. Quantities include their free quantities,
                    ' and both bin codes come from the consumed row's material centre.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," &
                                vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," &
                                C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," &
                                (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)) & "," &
                                (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)) & "," &
                                (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)) & "," &
                                CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," &
                                CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," &
                                CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    ' With txtMatCent2 visible, the second bin code is derived from vchData.Party,
                    ' as in the main grid.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," &
                                vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," &
                                C_MS.MasterMC2BinDefCode(vchData.Party) & "," &
                                (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)) & "," &
                                (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)) & "," &
                                (CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)) & "," &
                                CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," &
                                CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," &
                                CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If


            Next

            'Calculate Consumption begin

            i = 0
            ' This second pass over the consumed rows runs after all of them are loaded. It stops
            ' at the first row whose name cell has no value or whose ItemCode is 0. i and j are
            ' reused from the item loop, and i simply mirrors j.
            For j = 0 To 999
                i = j
                If (KpGridConsumed.Grid.Rows(j).Cells(GrdTag_ItmName).Value = Nothing) Then
                    Exit For
                End If
                If (vchData.GridInfoConsumed(j).ItemCode = 0) Then
                    Exit For
                End If

                ' Each consumed row is recalculated from its main-quantity column, and its row
                ' settings are refreshed again once all rows exist.
                GridEditCalculate_Consumed(GrdTag_MainQty, i, True)
                UpdateRowSetting_Consumed(i, GrdTag_ItmName, 0)

            Next

            'Calculate Consumption end
        End If

        ' Footer totals follow the same sign rule as the grids: for these types the stored
        ' quantity totals are negated, so a stored -12 shows as 12. Types in neither list leave
        ' the quantity and amount labels as they were.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

            lblQty.Text = GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then
                ' With free quantities enabled, the label shows the quantity and the free quantity
                ' joined by "+", for example 12+2 in the configured decimals.
                lblQty.Text = GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * (-1), GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' The unit summary is hidden first and shown only when alternate units are on. It
            ' reads "(AU: x)" without sub units and "(AU: x SU: y)" with them, and sub units alone
            ' keep it hidden.
            lblAllQty.Visible = False
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * (-1), GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty * (-1), GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty * (-1), GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
            ' The amount total is not negated, unlike the quantity totals.
            lblAmt.Text = GlobalConstant.KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
            ' For the adding types the quantity totals are shown as stored, with the same
            ' free-quantity and unit-summary rules.
            lblQty.Text = GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal)

            If GlobalConstant.ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblQty, GlobalConstant.ConfInventoryVij.QtyDecimal) & "+" & GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            lblAllQty.Visible = False
            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = False Then
                lblAllQty.Text = "(AU: " & GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & ")"
                lblAllQty.Visible = True
            End If

            If GlobalConstant.ConfInventoryVij.AltUnit = True And GlobalConstant.ConfInventoryVij.SubUnit = True Then
                lblAllQty.Text = "(AU: " & GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblAltQty, GlobalConstant.ConfInventoryVij.AltQtyDecimal) & " SU: " & GlobalConstant.KPQuantityFormat(vchData.FormsTotalLabels.lblSubQty, GlobalConstant.ConfInventoryVij.SubUnitDecimal) & ")"
                lblAllQty.Visible = True
            End If
            lblAmt.Text = GlobalConstant.KPCurrencyFormat(vchData.FormsTotalLabels.lblAmt, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

        End If
        ' The net total is set for every voucher type, using the configured currency decimals.
        lblNetTotal.Text = GlobalConstant.KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)

    End Sub

End Class
