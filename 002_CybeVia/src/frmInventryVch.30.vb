' Loads the rows of previously saved vouchers into the inventory voucher form. A branch chosen by
' reference type, configuration flags and voucher type queries VchItemRef for the reference codes
' tied to the chosen voucher codes whose summed main quantity is above zero. Those codes go to
' MasterStuctures.LoadPendingSaleInvVch_ref_Others, whose result is copied into the form-level
' vchData. From vchData it fills the main item grid, then the bill sundry grid, then the
' consumed-item grid. Each item row is also written to VchBinItem, and consumed rows to tran2,
' both keyed by FormID, and the total labels are set last.
Imports GALRAZO.MasterStuctures
Imports GALRAZO.GlobalConstant
Imports System.IO
Imports System.IO.File
Imports GALRAZO
Imports System.Data.SqlClient
Imports GALRAZO.ReportStructure

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


#Region "Pending Voucher Codes When Search By Party"

    ''' <summary>
    ''' PendingVchCode is a comma-separated list of voucher codes. PendingRefCode is ByRef: when a
    ''' branch below matches, it is replaced by the reference-code list built from the query, so the
    ''' caller receives that list. When no branch matches, it keeps whatever the caller passed.
    ''' PendingItemSrno and ParaSrno go to the loader unchanged. The method returns nothing; its
    ''' effect is on form-level state: vchData, tmpUdtVchInfo, the three grids, the labels and the
    ''' tables keyed by FormID.
    ''' </summary>
    Private Sub LoadPendingVchData_19Dec(ByRef PendingVchCode As String, Optional ByRef PendingRefCode As String = "", Optional ByRef PendingItemSrno As String = "", Optional ByRef ParaSrno As String = "")
        '================== For New Sale Invoice Ref
        Dim PendingVchCodeArray() As String = Split(PendingVchCode, ",")
        Dim PendingItemSrnoArray() As String = Split(PendingItemSrno, ",")
        ' i and j end up holding the row counts of the main and consumed grids and serve as
        ' progress-bar divisors. k walks main-grid rows. M is reused, first for bill sundry rows
        ' and then for consumed rows. m1 walks bill sundry rows in the recalculation pass.
        Dim i, j, k, M, m1 As Integer
        ' Each branch replaces this recordset with the one RunSqlQueryReturn hands back. Only its
        ' refcode column is read.
        Dim rsemp As New ADODB.Recordset

        ' Filled by the loader in whichever branch matches. Its item grids, bill sundry grid, sale
        ' type, material centre and billing details are copied into vchData after the branches.
        Dim PendingVchData As InventryVoucherUDT.TranSaleVchHeaderDetails

        ' Keeps only the entries that Long.TryParse accepts and joins the original strings back
        ' with commas. For example, "12,abc,15,7.5" becomes "12,15". Leading and trailing spaces
        ' pass the default integer parse, so " 15" is kept as " 15". This string is the only
        ' caller-supplied text spliced into the IN list of the queries below; the other spliced
        ' value is the numeric RectypeAdjustID.
        Dim SafeVchCode As String = String.Join(",", PendingVchCodeArray.Where(Function(code) Long.TryParse(code, Nothing)))

        '================== For New Sale Invoice Ref
        rsemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The ElseIf chain picks at most one branch, and the first condition that holds wins. The
        ' conditions mix configuration flags, vchData.RectypeAdjustID and the text shown in
        ' txtType2. A voucher with RectypeAdjustID 3 but EnablePendingSaleOrder set therefore
        ' falls through and may still match a later "Against Challan" test. This branch handles
        ' RectypeAdjustID 3 while EnablePendingSaleOrder is False.
        If ConfInventoryVij.udtInvSaleOrderDet.EnablePendingSaleOrder = False And vchData.RectypeAdjustID = 3 Then
            ' The inner level takes VchItemRef rows with this rectype and method other than 3
            ' whose refcode appears on any row of the chosen vouchers. It groups them by refcode,
            ' v6 and itemsrno and sums MainQty, AltQty and SubQty. Scalar subqueries fetch
            ' amount/MainQty, vchcode, ItemSrno and ParaItemSrno from the refcode's method = 1
            ' row, so each refcode should have one such row. The middle level regroups and sums
            ' again, and the outer level keeps groups with mqty above zero, ordered by origin
            ' voucher and serial numbers.
            rsemp = C_EQ.RunSqlQueryReturn("select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " & _
             "(Select (amount/MainQty) from VchItemRef where    refcode =v.refcode and method = 1 ) as tmpPrice, " & _
             "(Select vchcode from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpVchode , " & _
             "(Select ItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " & _
             "(Select ParaItemSrno from VchItemRef where rectype = " & vchData.RectypeAdjustID & " and    refcode =v.refcode and method = 1 ) as tmpSrno " & _
             "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in " & _
             "( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno" & _
            ") as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      " & _
            ") as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)


            ' Seeds the list with -11 so it always has one entry, even when the query returns no
            ' rows. For example, rows with refcodes 501 and 502 give "-11,501,502", and no rows
            ' give "-11". If refcode 501 has rows carrying MainQty 10 and -4, its sum of 6 keeps
            ' it in the list; a sum of 0 drops it.
            PendingRefCode = "-11"
            ' Appends every returned refcode in the query's order, so the list follows origin
            ' voucher, item serial and para serial. A refcode that the grouping returns in several
            ' rows (for example, with different v6 values) is appended once per row.
            Do While rsemp.EOF = False
                PendingRefCode = PendingRefCode & "," & rsemp.Fields("refcode").Value
                rsemp.MoveNext()
            Loop

            ' Hands the unfiltered PendingVchCode to the loader together with the voucher type,
            ' ModVchCode, the rectype, the item-serial list, the reference-code list just built,
            ' the para-serial list and FormID. The loader returns the header and row data used for
            ' the rest of the method.
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf ConfInventoryVij.udtInvPurchaseQuotationDet.EnablePendingPurchQuotation = False And vchData.RectypeAdjustID = 16 Then
            ' Same three-level query, for RectypeAdjustID 16 while EnablePendingPurchQuotation is
            ' False. Every scalar subquery here also filters on the rectype.
            rsemp = C_EQ.RunSqlQueryReturn("select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " & _
             "(Select (amount/MainQty) from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpPrice, " & _
             "(Select vchcode from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpVchode , " & _
             "(Select ItemSrno from VchItemRef where rectype = " & vchData.RectypeAdjustID & " and    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " & _
             "(Select ParaItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpSrno " & _
             "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in " & _
             "( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno" & _
            ") as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      " & _
            ") as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)


            ' Same "-11" seed and refcode collection as the first branch, so an empty result still
            ' yields "-11".
            PendingRefCode = "-11"
            Do While rsemp.EOF = False
                PendingRefCode = PendingRefCode & "," & rsemp.Fields("refcode").Value
                rsemp.MoveNext()
            Loop
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 9 Or InventryVchtype = 3 Or InventryVchtype = 4) Then
            ' This branch is chosen purely by the text "Against Challan" in txtType2 and
            ' InventryVchtype 9, 3 or 4. Whatever RectypeAdjustID the voucher carries is spliced
            ' into the query unchanged.
            rsemp = C_EQ.RunSqlQueryReturn("select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " & _
             "(Select (amount/MainQty) from VchItemRef where rectype = " & vchData.RectypeAdjustID & " and    refcode =v.refcode and method = 1 ) as tmpPrice, " & _
             "(Select vchcode from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpVchode , " & _
             "(Select ItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " & _
             "(Select ParaItemSrno from VchItemRef where rectype = " & vchData.RectypeAdjustID & " and    refcode =v.refcode and method = 1 ) as tmpSrno " & _
             "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in " & _
             "( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno" & _
            ") as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      " & _
            ") as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)


            PendingRefCode = "-11"
            Do While rsemp.EOF = False
                PendingRefCode = PendingRefCode & "," & rsemp.Fields("refcode").Value
                rsemp.MoveNext()
            Loop
            ' Loader call identical to the other branches; only the reference list built from this
            ' branch's rows differs.
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 2 Or InventryVchtype = 10 Or InventryVchtype = 11) Then
            ' Same query for "Against Challan" with InventryVchtype 2, 10 or 11. Since 2 is not
            ' covered by the earlier challan test, those vouchers reach this branch.
            rsemp = C_EQ.RunSqlQueryReturn("select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " & _
             "(Select (amount/MainQty) from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpPrice, " & _
             "(Select vchcode from VchItemRef where rectype = " & vchData.RectypeAdjustID & " and    refcode =v.refcode and method = 1 ) as tmpVchode , " & _
             "(Select ItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " & _
             "(Select ParaItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpSrno " & _
             "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in " & _
             "( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno" & _
            ") as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      " & _
            ") as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)


            PendingRefCode = "-11"
            Do While rsemp.EOF = False
                PendingRefCode = PendingRefCode & "," & rsemp.Fields("refcode").Value
                rsemp.MoveNext()
            Loop
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf vchData.RectypeAdjustID = 1 And ConfInventoryVij.udtInvSaleQuotationDet.EnablePendingSaleQuotation = False Then
            ' Same query for RectypeAdjustID 1 while EnablePendingSaleQuotation is False. This is
            ' tested only after both "Against Challan" branches, so a challan voucher with rectype
            ' 1 takes the earlier branch.
            rsemp = C_EQ.RunSqlQueryReturn("select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " & _
             "(Select (amount/MainQty) from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpPrice, " & _
             "(Select vchcode from VchItemRef where rectype = " & vchData.RectypeAdjustID & " and    refcode =v.refcode and method = 1 ) as tmpVchode , " & _
             "(Select ItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " & _
             "(Select ParaItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpSrno " & _
             "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in " & _
             "( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno" & _
            ") as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      " & _
            ") as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)


            PendingRefCode = "-11"
            Do While rsemp.EOF = False
                PendingRefCode = PendingRefCode & "," & rsemp.Fields("refcode").Value
                rsemp.MoveNext()
            Loop
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf txtType2.TextBox1.Text = "Against Challan" And (InventryVchtype = 9 Or InventryVchtype = 3) Then
            rsemp = C_EQ.RunSqlQueryReturn("select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " & _
             "(Select (amount/MainQty) from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpPrice, " & _
             "(Select vchcode from VchItemRef where   rectype = " & vchData.RectypeAdjustID & " and  refcode =v.refcode and method = 1 ) as tmpVchode , " & _
             "(Select ItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " & _
             "(Select ParaItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpSrno " & _
             "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in " & _
             "( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno" & _
            ") as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      " & _
            ") as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)


            PendingRefCode = "-11"
            Do While rsemp.EOF = False
                PendingRefCode = PendingRefCode & "," & rsemp.Fields("refcode").Value
                rsemp.MoveNext()
            Loop
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)
        ElseIf ConfInventoryVij.udtInvPurchaseOrderDet.EnablePendingPurchOrder = False And vchData.RectypeAdjustID = 18 Then
            ' Same query for RectypeAdjustID 18 while EnablePendingPurchOrder is False.
            rsemp = C_EQ.RunSqlQueryReturn("select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " & _
             "(Select (amount/MainQty) from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpPrice, " & _
             "(Select vchcode from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpVchode , " & _
             "(Select ItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " & _
             "(Select ParaItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpSrno " & _
             "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in " & _
             "( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno" & _
            ") as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      " & _
            ") as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)


            PendingRefCode = "-11"
            Do While rsemp.EOF = False
                PendingRefCode = PendingRefCode & "," & rsemp.Fields("refcode").Value
                rsemp.MoveNext()
            Loop
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf ConfInventoryVij.udtInvIndentDet.PendingChallanItemWise = False And (vchData.RectypeAdjustID = 38 Or vchData.RectypeAdjustID = 37) Then
            ' Same query for RectypeAdjustID 37 or 38 while PendingChallanItemWise in the indent
            ' settings is False.
            rsemp = C_EQ.RunSqlQueryReturn("select * from (" &
            "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
            "( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " & _
             "(Select (amount/MainQty) from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpPrice, " & _
             "(Select vchcode from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpVchode , " & _
             "(Select ItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " & _
             "(Select ParaItemSrno from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpSrno " & _
             "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in " & _
             "( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno" & _
            ") as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      " & _
            ") as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)


            PendingRefCode = "-11"
            Do While rsemp.EOF = False
                PendingRefCode = PendingRefCode & "," & rsemp.Fields("refcode").Value
                rsemp.MoveNext()
            Loop
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        ElseIf ConfInventoryVij.udtInvICSystemDet.ShowItemWisePendRef = False And vchData.RectypeAdjustID = 44 Then

            ' Same query for RectypeAdjustID 44 while ShowItemWisePendRef is False. This is the
            ' last candidate; when nothing before it matched and it does not match either, no
            ' query runs and PendingRefCode is left as passed.
            rsemp = C_EQ.RunSqlQueryReturn("select * from (" &
              "select refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno,sum(mqty1) as mqty,sum(aqty1) as aqty, sum(sqty1) as sqty from " &
              "( select refcode,v6,sum(MainQty) as mqty1 , sum(AltQty) as aqty1, sum(SubQty) as sqty1 , " & _
               "(Select (amount/MainQty) from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpPrice, " & _
               "(Select vchcode from VchItemRef where  rectype = " & vchData.RectypeAdjustID & " and   refcode =v.refcode and method = 1 ) as tmpVchode , " & _
               "(Select ItemSrno from VchItemRef where rectype = " & vchData.RectypeAdjustID & " and    refcode =v.refcode  and method = 1 ) as tmpItemsrono  , " & _
               "(Select ParaItemSrno from VchItemRef where   rectype = " & vchData.RectypeAdjustID & " and  refcode =v.refcode and method = 1 ) as tmpSrno " & _
               "from VchItemRef as v  where  rectype = " & vchData.RectypeAdjustID & " and   method <> 3 and  refcode in " & _
               "( select refcode from vchitemref where    vchcode in (" & SafeVchCode & ")) group by refcode,v6,itemsrno" & _
              ") as t     group by refcode,v6,tmpprice,tmpVchode,tmpItemsrono,tmpSrno      " & _
              ") as mm where mqty > 0 order by tmpVchode,tmpItemsrono,tmpSrno", 1)

            PendingRefCode = "-11"
            Do While rsemp.EOF = False
                PendingRefCode = PendingRefCode & "," & rsemp.Fields("refcode").Value
                rsemp.MoveNext()
            Loop
            PendingVchData = MasterStuctures.LoadPendingSaleInvVch_ref_Others(PendingVchCode, InventryVchtype, ModVchCode, vchData.RectypeAdjustID, PendingItemSrno, PendingRefCode, ParaSrno, FormID)

        End If

        ' Replaces vchData's three row arrays with the loaded ones; every grid fill below reads
        ' vchData, not PendingVchData. Arrays are reference types, so vchData and PendingVchData
        ' now share them. The ItemMultiPriceLst resets made further down are therefore visible
        ' through both.
        vchData.GridInfo = PendingVchData.GridInfo
        vchData.GridInfoConsumed = PendingVchData.GridInfoConsumed
        vchData.GridBSInfo = PendingVchData.GridBSInfo

        ' The salesman block is copied from udtVchSalemanDetail, the form's current salesman
        ' entry, not from the loaded data. The three salesmen already on the form are kept across
        ' the load.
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

        ' Sale type comes from the loaded voucher. Its name is shown in txtSaleType, and STypes is
        ' reloaded for that same code right after, keeping the two in step.
        vchData.SalePurType = PendingVchData.SalePurType
        txtSaleType.TextBox1.Text = C_MS.MasterCode2Name(vchData.SalePurType)

        STypes = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, 0)

        ' The material centre code goes into vchData, and its name, looked up from the same code,
        ' goes into txtMatCent.
        vchData.MatCent = PendingVchData.MatCent
        txtMatCent.TextBox1.Text = C_MS.MasterCode2Name(PendingVchData.MatCent)


        ' Only these thirteen billing fields are taken from the loaded voucher; any other member
        ' of udtBillingDetail keeps its current value.
        vchData.udtBillingDetail.AadharNo = PendingVchData.udtBillingDetail.AadharNo
        vchData.udtBillingDetail.Add1 = PendingVchData.udtBillingDetail.Add1
        vchData.udtBillingDetail.Add2 = PendingVchData.udtBillingDetail.Add2
        vchData.udtBillingDetail.Add3 = PendingVchData.udtBillingDetail.Add3
        vchData.udtBillingDetail.Add4 = PendingVchData.udtBillingDetail.Add4
        vchData.udtBillingDetail.EmailName = PendingVchData.udtBillingDetail.EmailName
        vchData.udtBillingDetail.GSTReportBasis = PendingVchData.udtBillingDetail.GSTReportBasis
        vchData.udtBillingDetail.GSTTin = PendingVchData.udtBillingDetail.GSTTin
        vchData.udtBillingDetail.ITPan = PendingVchData.udtBillingDetail.ITPan
        vchData.udtBillingDetail.MobileNo = PendingVchData.udtBillingDetail.MobileNo
        vchData.udtBillingDetail.PartyName = PendingVchData.udtBillingDetail.PartyName
        vchData.udtBillingDetail.StateName = PendingVchData.udtBillingDetail.StateName
        vchData.udtBillingDetail.TypeDealer = PendingVchData.udtBillingDetail.TypeDealer

        ' Mirrors the billing fields just copied into udtVchGSTReportDetail, so both structures
        ' hold the same party details after the load.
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


        ' Deletes TestingQuery.txt from the application folder when present. Kill raises an error
        ' for a missing file, which is why existence is checked first.
        If File.Exists(My.Application.Info.DirectoryPath & "\TestingQuery.txt") = True Then
            Kill(My.Application.Info.DirectoryPath & "\TestingQuery.txt")
        End If

        ' Counts main-grid rows. i stops at the index of the first row whose ItemCode is 0, which
        ' equals the number of filled rows; if rows 0 to 999 are all filled, i ends at 1000. The
        ' array must either contain such a zero row or hold at least 1000 elements.
        For i = 0 To 999
            If vchData.GridInfo(i).ItemCode = 0 Then
                Exit For
            End If
        Next i

        ''--- Load Grid 1
        For k = 0 To 999
            ' Stops at the same zero ItemCode. With no items, the loop exits at k = 0 before the
            ' progress division, so i = 0 is never used as a divisor.
            If vchData.GridInfo(k).ItemCode = 0 Then
                Exit For
            End If

            ' The item name is written first because the image path for row 0 is built by reading
            ' it back from this cell.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItmName).Value = vchData.GridInfo(k).ItemName

            ' Only row 0 sets the picture, using the folder from configuration, a backslash, the
            ' item name and ".jpg"; an item named Pen gives ...\Pen.jpg. Each picture box is set
            ' only while it is enabled.
            If k = 0 And ItemImage.Enabled = True Then
                ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(k).Cells(GrdTag_ItmName).Value & ".jpg"
            End If

            If k = 0 And PictureBox1.Enabled = True Then
                PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridW1.Grid.Rows(k).Cells(GrdTag_ItmName).Value & ".jpg"
            End If

            KpBackScreen1.ProgBar.Visible = True
            ' Progress is the percentage of rows done. With i = 3, k = 0, 1, 2 give 0, 33.33 and
            ' 66.67, which the Integer Value property takes as 0, 33 and 67; it never reaches 100
            ' inside the loop.
            KpBackScreen1.ProgBar.Value = k * 100 / i

            ' Lets the form repaint and handle pending input while the rows load. Any event
            ' handler that runs here sees a grid that is only partly filled.
            System.Windows.Forms.Application.DoEvents()

            ' The master alias is looked up from the item code, while the plain alias cell takes
            ' the alias stored on the row itself.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMasterAlias).Value = C_MS.MasterCode2Alias(vchData.GridInfo(k).ItemCode)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Alias).Value = vchData.GridInfo(k).ItemAlias

            KpGridW1.Grid.Rows(k).Cells(GrdTag_AccountPost).Value = vchData.GridInfo(k).AccPostName_name

            KpGridW1.Grid.Rows(k).Cells(GrdTag_PriceCategory).Value = vchData.GridInfo(k).ItemPriceCategory

            ' Two lookups: item code to parent group code, then that code to its name.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfo(k).ItemCode))

            ' For the first set of voucher types, free quantities are shown with the sign flipped:
            ' a stored -2 shows as 2 and a stored 2 as -2. The second set shows them as stored,
            ' and any other voucher type leaves these cells untouched. For these same types the
            ' raw values written here are replaced by formatted ones later in the row.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(k).FreeMU * (-1)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(k).FreeMU * (-1)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = vchData.GridInfo(k).FreeMU
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = vchData.GridInfo(k).FreeMU
            End If

            ' Conversion factors use the alternate-unit and sub-unit decimal settings
            ' respectively.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfo(k).ConFAU, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(k).ConFSU, ConfInventoryVij.SubUnitDecimal)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfo(k).ListPriceAllUnit

            ' Default rate per unit is the all-unit list price. The per-unit selection step
            ' further down replaces it when the selected unit matches the main, alternate or sub
            ' unit.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfo(k).ListPriceAllUnit
            KpGridW1.Grid.Rows(k).Cells(GrdTag_BCN).Value = vchData.GridInfo(k).BCN

            ' Para1 to Para5 are written here and again with the same values after the
            ' descriptions.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para1).Value = vchData.GridInfo(k).Para1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para2).Value = vchData.GridInfo(k).Para2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para3).Value = vchData.GridInfo(k).Para3
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para4).Value = vchData.GridInfo(k).Para4
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para5).Value = vchData.GridInfo(k).Para5

            ' Free alternate quantity follows the same sign rule as the free main quantity but is
            ' formatted with the main quantity decimals.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU * (-1), ConfInventoryVij.QtyDecimal)

            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU, ConfInventoryVij.QtyDecimal)

            End If

            KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfo(k).ConFSU, ConfInventoryVij.SubUnitDecimal)
            ' The raw ConFTypeSU number is stored first. The conversion-label step below replaces
            ' it with text for values 0 to 3, so any other value stays as the number.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfo(k).ConFTypeSU

            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU * (-1), ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU, ConfInventoryVij.QtyDecimal)
            End If

            KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(k).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)


            ' Each quantity uses its own decimal setting: main, alternate or sub unit.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfo(k).MainQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfo(k).AltQty, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfo(k).SubQty, ConfInventoryVij.SubUnitDecimal)

            ' The unit cells are filled before the quantity choice below, because that choice
            ' compares these cell values.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = vchData.GridInfo(k).GrdTag_UnitName
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value = vchData.GridInfo(k).MainUnitName
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value = vchData.GridInfo(k).AltUnitName
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value = vchData.GridInfo(k).SubUnitName


            ' For "Against Work Order" the selected unit is forced to the main unit, so the
            ' quantity step below always takes MainQty.
            If txtType2.TextBox1.Text = "Against Work Order" Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value

            End If

            ' The displayed quantity depends on which unit name matches the selected unit, checked
            ' main, then alternate, then sub, and the first match wins. For example, with main
            ' "Box", alternate "Pcs" and selected "Pcs", Qty shows AltQty. If no name matches, Qty
            ' keeps its earlier value. Free quantity is negated for this first set of voucher
            ' types.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

                If KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(k).FreeQty * (-1), ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(k).FreeUnitName

            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                ' Same unit-based choice for the second set of voucher types, with the free
                ' quantity shown as stored.
                If KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).MainQty, ConfInventoryVij.QtyDecimal)
                ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).AltQty, ConfInventoryVij.AltQtyDecimal)
                ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfo(k).SubQty, ConfInventoryVij.SubUnitDecimal)
                End If
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfo(k).FreeQty, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeUnit).Value = vchData.GridInfo(k).FreeUnitName

            End If


            ' Builds the alternate-conversion label from the unit names. With main "Box" and
            ' alternate "Pcs", type 0 gives "Pcs/Box" and type 1 gives "Box/Pcs"; other type
            ' values leave the cell unchanged.
            If vchData.GridInfo(k).ConFTypeAU = 0 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value
            End If

            If vchData.GridInfo(k).ConFTypeAU = 1 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value
            End If

            ' Sub-unit label: 0 is sub/alternate, 1 is alternate/sub, 2 is sub/main and 3 is
            ' main/sub. With sub "Pc", alternate "Pkt" and main "Box", type 2 gives "Pc/Box".
            If vchData.GridInfo(k).ConFTypeSU = 0 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value
            End If

            If vchData.GridInfo(k).ConFTypeSU = 1 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value
            End If

            If vchData.GridInfo(k).ConFTypeSU = 2 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value
            End If

            If vchData.GridInfo(k).ConFTypeSU = 3 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value
            End If

            ' Discount and markup structure names are copied as stored on the row.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DisStructure).Value = vchData.GridInfo(k).ItemDisStrature
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkStructure).Value = vchData.GridInfo(k).ItemMarkStrature

            KpGridW1.Grid.Rows(k).Cells(GrdTag_MC).Value = vchData.GridInfo(k).MatCentName

            ' IsArray skips rows whose Info array was never created. Only the first Info entry is
            ' read, and its three number fields fill the three additional-field cells.
            If IsArray(udtAddFieldMultiple_Details(k).Info) = True Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber1
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber2
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(k).Info(0).AddfldNumber3

            End If

            ' Final free quantities for both sets of voucher types, all formatted with the main
            ' quantity decimals. The VchBinItem insert at the end of the row adds these cells to
            ' the quantities.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeMU * (-1), ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU * (-1), ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU * (-1), ConfInventoryVij.QtyDecimal)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeMU, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeAU, ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfo(k).FreeSU, ConfInventoryVij.QtyDecimal)

            End If

            ' Description fields are shifted by one: Desc1 goes to ItemDesc(0) and Desc20 to
            ' ItemDesc(19). tmpUdtVchInfo(k) must therefore hold at least 20 description slots.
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

            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para1).Value = vchData.GridInfo(k).Para1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para2).Value = vchData.GridInfo(k).Para2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para3).Value = vchData.GridInfo(k).Para3
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para4).Value = vchData.GridInfo(k).Para4
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Para5).Value = vchData.GridInfo(k).Para5

            ' The net amount uses the currency decimal setting, while GST rates and amounts use a
            ' fixed 2 decimals.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(k).IGSTPer, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(k).CGSTPer, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfo(k).SGSTPer, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).IGSTAmt, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).CGSTAmt, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).SGSTAmt, 2)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(k).ListPriceAU, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(k).ListPriceSU, 2)

            ' The five discount rates are written with 2 decimals before discountDecimalsetting(k)
            ' runs, so that call sees every discount cell of the row already filled.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount1, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount2, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount3, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount4, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfo(k).Discount5, 2)

            discountDecimalsetting(k)

            ' Markup rates use the item discount price decimal setting and are written twice with
            ' the same values.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

            ' The five discount amounts and five markup amounts are shown with a fixed 2 decimals.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt1, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt2, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt3, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt4, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfo(k).DisAmt5, 2)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfo(k).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt1, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt2, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt3, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt4, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfo(k).Markamt5, 2)

            ' These formatted totals do not last: the net-price block below rewrites TotalDis and
            ' TotalMrk with the unformatted values.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfo(k).TotalDiscount, 2)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfo(k).TotalMarkup, 2)

            ' Writes the same GST amounts with the same formatting a second time.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).IGSTAmt, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).CGSTAmt, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfo(k).SGSTAmt, 2)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfo(k).ItemMRP, 2)

            KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfo(k).PerUnitSelectionName

            ' The rate per unit follows the per-unit selection. With selection "Pcs" matching the
            ' alternate unit, it shows ListPriceAU. This is an ElseIf chain, so when the main and
            ' alternate unit names are equal, the main list price wins. If nothing matches, the
            ' all-unit default set earlier stays.
            If KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_AltUnit).Value Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceAU).Value, ConfInventoryVij.ItemPriceDecimal)
            ElseIf KpGridW1.Grid.Rows(k).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(k).Cells(GrdTag_SubUnit).Value Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceSU).Value, ConfInventoryVij.ItemPriceDecimal)
            End If

            ' Net prices for each unit use the item price decimal setting.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfo(k).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)

            ' Stores discount total, after-discount value and markup total exactly as held in the
            ' row data, replacing the formatted totals written above. Tax amount is likewise
            ' stored unformatted.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalDis).Value = vchData.GridInfo(k).TotalDiscount
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfo(k).AfterDiscount
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TotalMrk).Value = vchData.GridInfo(k).TotalMarkup
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfo(k).AmtBeforeTax, 2)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxAmt).Value = vchData.GridInfo(k).TaxAmt

            KpGridW1.Grid.Rows(k).Cells(GrdTag_HSNCode).Value = vchData.GridInfo(k).HSNCode
            KpGridW1.Grid.Rows(k).Cells(GrdTag_TaxType).Value = vchData.GridInfo(k).TaxType


            ' The three salesman names, modes, rates, amounts and applied flags per row are copied
            ' as loaded. The header salesman block set earlier came from the form instead.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Saleman1).Value = vchData.GridInfo(k).Saleman1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Saleman2).Value = vchData.GridInfo(k).Saleman2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_Saleman3).Value = vchData.GridInfo(k).Saleman3


            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfo(k).SalemanMode1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfo(k).SalemanMode2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfo(k).SalemanMode3


            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfo(k).SalemanPer1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfo(k).SalemanPer2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfo(k).SalemanPer3

            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfo(k).SalemanAmt1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfo(k).SalemanAmt2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfo(k).SalemanAmt3

            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfo(k).SpcSalemanApplied1
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfo(k).SpcSalemanApplied2
            KpGridW1.Grid.Rows(k).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfo(k).SpcSalemanApplied3


            ' The tax type label is read from udtInventryGridDetails(k), a separate form-level
            ' array, not from vchData.GridInfo. Codes 0 to 4 become text labels, and any other
            ' code keeps the value written from the row data above.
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
            ' udtInventryGridDetails(k), indexed by the same row number.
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

            ' Discount and markup account names and amounts, five of each, are copied as loaded
            ' without formatting.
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

            ' Original tax categories and tax posting accounts for IGST, CGST and SGST, plus the
            ' cess posting accounts, are copied as loaded.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfo(k).ItemOrginalTaxCategory_IGST
            KpGridW1.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfo(k).ItemOrginalTaxCategory_CGST
            KpGridW1.Grid.Rows(k).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfo(k).ItemOrginalTaxCategory_SGST

            KpGridW1.Grid.Rows(k).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfo(k).AccPostTax_IGST
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfo(k).AccPostTax_CGST
            KpGridW1.Grid.Rows(k).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfo(k).AccPostTax_SGST

            KpGridW1.Grid.Rows(k).Cells(GrdTag_CessAccPost).Value = vchData.GridInfo(k).AccPostTaxableNameCess
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ACessAccPost).Value = vchData.GridInfo(k).AccPostTaxableNameACess


            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfo(k).ItemAfterBSundryAdjustment

            ' This raw index is stored first. The price-list step below may replace it with a
            ' corrected index and also fill the price-list name.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(k).ItemMultiPriceLst

            ' The price-list handling is skipped for Work Order, Requisition, Indent, Production
            ' Order and Job Order entries. Every other txtType2 value goes through it.
            If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then

                ' A list with exactly one entry, or the value -10, forces index 0. The reset is
                ' written back into vchData.GridInfo(k), and so also into the array shared with
                ' PendingVchData.
                If txtFindIDPostion.ListBox1.Items.Count = 1 Or vchData.GridInfo(k).ItemMultiPriceLst = -10 Then
                    vchData.GridInfo(k).ItemMultiPriceLst = 0
                End If

                ' The stored index is used only when it is below the list count. With 3 entries
                ' and index 1, entry 1 is selected and its text fills the name cell; with index 5,
                ' both cells keep what was written before.
                If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfo(k).ItemMultiPriceLst Then
                    txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfo(k).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfo(k).ItemMultiPriceLst
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                End If
            End If

            ' For voucher type 5 "Against Indent", the main list price is replaced by
            ' C_MS.ItemCosting for the item, material centre, voucher date and the Qty cell value,
            ' so this must run after Qty is filled. The all-unit net price then copies that price
            ' with 2 decimals, and GridCellEditCalculate is called for the list-price column of
            ' row k.
            If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfo(k).ItemCode, vchData.GridInfo(k).MatCentCode, vchData.VchDate, KpGridW1.Grid.Rows(k).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(k).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(k).Cells(GrdTag_ListPriceMU).Value, 2)
                GridCellEditCalculate(GrdTag_ListPriceMU, k, True)
            End If


            ' Val turns credit-day text that is not numeric into 0, while CDbl raises an error for
            ' notional values that are not numbers.
            KpGridW1.Grid.Rows(k).Cells(GrdTag_RefGrp).Value = vchData.GridInfo(k).GrdTag_RefGrpName
            KpGridW1.Grid.Rows(k).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfo(k).GrdTag_RefGrpCreditDays)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfo(k).NotionalAmt)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfo(k).NotionalPer)
            KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemSrno).Value = vchData.GridInfo(k).ItemSerialNo

            ' Row-level recalculation and additional-field handling run only after every cell of
            ' row k is filled.
            Update_GridValues(k, GrdTag_Qty, False, True, True, False)

            InsertModifyGridAddFeildChanges(k)

            ' Moves the grid's current cell to row k. The VchBinItem statements below use k
            ' directly rather than the current row.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(k).Cells(0)
            ''Update VchBin Itme Record 

            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and   GridSrNo = " & k + 1 & " ", 1)

            ' The preceding delete removes any earlier row for this FormID and 1-based grid
            ' position (row k gives GridSrNo k + 1), so reloading never stacks duplicates. When
            ' txtMatCent2 is hidden, both bin columns take the material centre's default bin; when
            ' it is visible, the second takes the default bin looked up from vchData.Party.
            If txtMatCent2.Visible = False Then

                ' In VB, + binds tighter than &, so each quantity pair is added numerically before
                ' being joined into the SQL text. MainQty 10 with FreeMU 2 is written as 12. The
                ' net amount fills three columns, and the statement ends with two zeros.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & k + 1 & ", 1  ," & vchData.GridInfo(k).ItemCode & " ," & vchData.GridInfo(k).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(k).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(k).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

            Else

                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & k + 1 & ", 1  ," & vchData.GridInfo(k).ItemCode & " ," & vchData.GridInfo(k).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(k).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(k).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

            End If

        Next k
        ''End Load Grid 1


        m1 = 0

        ' Bill sundry rows, up to 100. The Nothing check is repeated on each pass so a voucher
        ' with no bill sundries leaves the loop at once. A BSCode of 0 marks the end of the used
        ' rows.
        For M = 0 To 99
            If IsNothing(vchData.GridBSInfo) = True Then
                Exit For
            End If
            If vchData.GridBSInfo(M).BSCode = 0 Then
                Exit For
            End If

            ' Name, calculation basis, rate, type and amount are copied; Calculate is written
            ' twice with the same value.
            KpGridW2.Grid.Rows(M).Cells(GrdTag_BSName).Value = vchData.GridBSInfo(M).BSundryName
            KpGridW2.Grid.Rows(M).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(M).Calculate
            KpGridW2.Grid.Rows(M).Cells(GrdTag_BSAtRate).Value = KPCurrencyFormat(vchData.GridBSInfo(M).Percentage, 2)
            KpGridW2.Grid.Rows(M).Cells(GrdTag_BSCalculateOn).Value = vchData.GridBSInfo(M).Calculate
            KpGridW2.Grid.Rows(M).Cells(GrdTag_BSType).Value = vchData.GridBSInfo(M).BSType
            KpGridW2.Grid.Rows(M).Cells(GrdTag_BSAmount).Value = KPCurrencyFormat(vchData.GridBSInfo(M).Amount, ConfDefaultInfoVij.CurrencyDecimalPlace)
            KpGridW2.Grid.Rows(M).Cells(GrdTag_BSAccountPost).Value = KPCurrencyFormat(vchData.GridBSInfo(M).AccountPost, 2)
            KpGridW2.Grid.Rows(M).Cells(GrdTag_AccountPartyPost).Value = KPCurrencyFormat(vchData.GridBSInfo(M).AccountPartyPost, 2)

            ' The rate suffix shows how the sundry is applied: percentage, per main, per alternate
            ' or per sub quantity. Any other BSPerRs value clears both the suffix and the rate
            ' cell.
            If vchData.GridBSInfo(M).BSPerRs = BSFedAs_Percentage Then
                KpGridW2.Grid.Rows(M).Cells(GrdTag_BSPerRs).Value = "%"

            ElseIf vchData.GridBSInfo(M).BSPerRs = BSFedAs_PerMainQty Then
                KpGridW2.Grid.Rows(M).Cells(GrdTag_BSPerRs).Value = "/MU"
            ElseIf vchData.GridBSInfo(M).BSPerRs = BSFedAs_PerAltQty Then
                KpGridW2.Grid.Rows(M).Cells(GrdTag_BSPerRs).Value = "/AU"
            ElseIf vchData.GridBSInfo(M).BSPerRs = BSFedAs_PerSubQty Then
                KpGridW2.Grid.Rows(M).Cells(GrdTag_BSPerRs).Value = "/SU"
            Else
                KpGridW2.Grid.Rows(M).Cells(GrdTag_BSPerRs).Value = ""
                KpGridW2.Grid.Rows(M).Cells(GrdTag_BSAtRate).Value = ""
            End If

            ' Multi-currency amount, currency code and rate of the sundry are copied as loaded.
            KpGridW2.Grid.Rows(M).Cells(GrdTag_BSAmount_MultiCurr).Value = vchData.GridBSInfo(M).BS_MultiCurrency
            KpGridW2.Grid.Rows(M).Cells(GrdTag_BSAmount_CurrCode).Value = vchData.GridBSInfo(M).BS_CurrCode
            KpGridW2.Grid.Rows(M).Cells(GrdTag_BSAmount_CurrRate).Value = vchData.GridBSInfo(M).BS_CurrRate

            KpGridW2.Grid.Rows(M).Cells(GrdTag_AfterBSundryAdjustment).Value = vchData.GridBSInfo(M).BS_Adjustment

            ' Rows whose non-affective flag is 1 get a starred header, so row index 2 shows "3 *".
            ' Other rows keep their existing header.
            If vchData.GridBSInfo(M).BS_NonAffectiveNature = 1 Then
                KpGridW2.Grid.Rows(M).HeaderCell.Value = (M + 1) & " *".ToString

            End If
        Next M

        ' The recalculation is a separate pass that runs after every sundry row is in the grid, so
        ' each UpdateBSunRowSetting call sees the complete set of rows.
        For m1 = 0 To 99
            If IsNothing(vchData.GridBSInfo) = True Then
                Exit For
            End If
            If vchData.GridBSInfo(m1).BSCode = 0 Then
                Exit For
            End If
            ' The flag is set before every call rather than once, so each recalculation starts
            ' with it set, whatever the previous call left.
            NewItemSkip_Function = True
            UpdateBSunRowSetting(m1, GrdTag_BSAmount, True)

        Next m1


        ' The consumed grid is filled only when the loaded data carries a consumed array;
        ' otherwise the method goes straight to the totals.
        If IsArray(vchData.GridInfoConsumed) = True Then

            ''--- Load Grid 1        
            For j = 0 To 999
                ' j ends at the count of consumed rows, or 1000 if none of the first 1000 has a
                ' zero ItemCode, and is used only as the progress divisor.
                If vchData.GridInfoConsumed(j).ItemCode = 0 Then
                    Exit For
                End If
            Next j


            ''--- Load Grid 1
            For M = 0 To 999
                ' Stops at the first consumed row with ItemCode 0, so j = 0 is never used to
                ' divide.
                If vchData.GridInfoConsumed(M).ItemCode = 0 Then
                    Exit For
                End If

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ItmName).Value = vchData.GridInfoConsumed(M).ItemName
                ' When consumed rows exist and the picture boxes are enabled, the first consumed
                ' item's picture replaces the one set from the main grid.
                If M = 0 And ItemImage.Enabled = True Then
                    ItemImage.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ItmName).Value & ".jpg"
                End If

                If M = 0 And PictureBox1.Enabled = True Then
                    PictureBox1.ImageLocation = ConfInventoryVij.ImgItmFolder & "\" & KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ItmName).Value & ".jpg"
                End If

                KpBackScreen1.ProgBar.Visible = True
                KpBackScreen1.ProgBar.Value = M * 100 / j

                System.Windows.Forms.Application.DoEvents()

                ' The consumed grid takes its master alias from the stored ItemAliasName instead
                ' of looking it up by item code as the main grid does.
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ItemMasterAlias).Value = vchData.GridInfoConsumed(M).ItemAliasName
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Alias).Value = vchData.GridInfoConsumed(M).ItemAlias

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AccountPost).Value = vchData.GridInfoConsumed(M).AccPostName_name
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_PriceCategory).Value = vchData.GridInfoConsumed(M).ItemPriceCategory

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ItemGRP).Value = C_MS.MasterCode2Name(C_MS.MasterCode2ParGrpCode(vchData.GridInfoConsumed(M).ItemCode))

                ' Same sign rule for free quantities as the main grid: flipped for the first set
                ' of voucher types, as stored for the second, untouched for others.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(M).FreeMU * (-1)
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(M).FreeMU * (-1)

                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeQty).Value = vchData.GridInfoConsumed(M).FreeMU
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeMU).Value = vchData.GridInfoConsumed(M).FreeMU

                End If

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).ConFAU, ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).ConFSU, ConfInventoryVij.SubUnitDecimal)

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ListPriceAllUnit).Value = vchData.GridInfoConsumed(M).ListPriceAllUnit

                ' The default rate per unit here comes from the row's own RatePerUnit, whereas the
                ' main grid starts from the all-unit list price.
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_RatePerUnit).Value = vchData.GridInfoConsumed(M).RatePerUnit
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_BCN).Value = vchData.GridInfoConsumed(M).BCN

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(M).Para1
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(M).Para2
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(M).Para3
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(M).Para4
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(M).Para5

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).FreeAU * (-1), ConfInventoryVij.QtyDecimal)

                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).FreeAU, ConfInventoryVij.QtyDecimal)

                End If

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).ConFSU, ConfInventoryVij.SubUnitDecimal)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ConFTypeSU).Value = vchData.GridInfoConsumed(M).ConFTypeSU

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).FreeSU * (-1), ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).FreeSU, ConfInventoryVij.QtyDecimal)
                End If

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).ListPriceMU, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)


                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).MainQty, ConfInventoryVij.QtyDecimal)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).AltQty, ConfInventoryVij.AltQtyDecimal)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).SubQty, ConfInventoryVij.SubUnitDecimal)

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Unit).Value = vchData.GridInfoConsumed(M).GrdTag_UnitName
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MainUnit).Value = vchData.GridInfoConsumed(M).MainUnitName
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AltUnit).Value = vchData.GridInfoConsumed(M).AltUnitName
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SubUnit).Value = vchData.GridInfoConsumed(M).SubUnitName


                ' "Against Work Order" again forces the selected unit to the main unit, so the
                ' quantity step below takes MainQty.
                If txtType2.TextBox1.Text = "Against Work Order" Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MainUnit).Value
                End If

                ' Quantity by matching unit name, main then alternate then sub, with the free
                ' quantity negated for the first voucher-type set and kept for the second.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

                    If KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).MainQty, ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).AltQty, ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).SubQty, ConfInventoryVij.SubUnitDecimal)
                    End If
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).FreeQty * (-1), ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(M).FreeUnitName

                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then

                    If KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).MainQty, ConfInventoryVij.QtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).AltQty, ConfInventoryVij.AltQtyDecimal)
                    ElseIf KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SubUnit).Value Then
                        KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).SubQty, ConfInventoryVij.SubUnitDecimal)
                    End If
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeQty).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).FreeQty, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeUnit).Value = vchData.GridInfoConsumed(M).FreeUnitName

                End If

                ' Conversion labels follow the same type codes as in the main grid.
                If vchData.GridInfoConsumed(M).ConFTypeAU = 0 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MainUnit).Value
                End If

                If vchData.GridInfoConsumed(M).ConFTypeAU = 1 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AltUnit).Value
                End If

                If vchData.GridInfoConsumed(M).ConFTypeSU = 0 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AltUnit).Value
                End If

                If vchData.GridInfoConsumed(M).ConFTypeSU = 1 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SubUnit).Value
                End If

                If vchData.GridInfoConsumed(M).ConFTypeSU = 2 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MainUnit).Value
                End If

                If vchData.GridInfoConsumed(M).ConFTypeSU = 3 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SubUnit).Value
                End If

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_DisStructure).Value = vchData.GridInfoConsumed(M).ItemDisStrature
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MarkStructure).Value = vchData.GridInfoConsumed(M).ItemMarkStrature

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MC).Value = vchData.GridInfoConsumed(M).MatCentName

                ' Reads the same additional-field array as the main grid, indexed by the consumed
                ' row number M.
                If IsArray(udtAddFieldMultiple_Details(M).Info) = True Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ItemAddFld1).Value = udtAddFieldMultiple_Details(M).Info(0).AddfldNumber1
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ItemAddFld2).Value = udtAddFieldMultiple_Details(M).Info(0).AddfldNumber2
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ItemAddFld3).Value = udtAddFieldMultiple_Details(M).Info(0).AddfldNumber3
                End If

                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).FreeMU * (-1), ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).FreeAU * (-1), ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).FreeSU * (-1), ConfInventoryVij.QtyDecimal)
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeMU).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).FreeMU, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeAU).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).FreeAU, ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_FreeSU).Value = KPQuantityFormat(vchData.GridInfoConsumed(M).FreeSU, ConfInventoryVij.QtyDecimal)

                End If

                ' Writes into tmpUdtVchInfo slot M, the same slot that main-grid row M filled
                ' above, with Desc1 to Desc20 going to ItemDesc(0) to ItemDesc(19).
                tmpUdtVchInfo(M).AddFld = vchData.GridInfoConsumed(M).AddFld
                tmpUdtVchInfo(M).ItemDesc(0).DesciptionValue = vchData.GridInfoConsumed(M).Desc1
                tmpUdtVchInfo(M).ItemDesc(1).DesciptionValue = vchData.GridInfoConsumed(M).Desc2
                tmpUdtVchInfo(M).ItemDesc(2).DesciptionValue = vchData.GridInfoConsumed(M).Desc3
                tmpUdtVchInfo(M).ItemDesc(3).DesciptionValue = vchData.GridInfoConsumed(M).Desc4
                tmpUdtVchInfo(M).ItemDesc(4).DesciptionValue = vchData.GridInfoConsumed(M).Desc5
                tmpUdtVchInfo(M).ItemDesc(5).DesciptionValue = vchData.GridInfoConsumed(M).Desc6
                tmpUdtVchInfo(M).ItemDesc(6).DesciptionValue = vchData.GridInfoConsumed(M).Desc7
                tmpUdtVchInfo(M).ItemDesc(7).DesciptionValue = vchData.GridInfoConsumed(M).Desc8
                tmpUdtVchInfo(M).ItemDesc(8).DesciptionValue = vchData.GridInfoConsumed(M).Desc9
                tmpUdtVchInfo(M).ItemDesc(9).DesciptionValue = vchData.GridInfoConsumed(M).Desc10
                tmpUdtVchInfo(M).ItemDesc(10).DesciptionValue = vchData.GridInfoConsumed(M).Desc11
                tmpUdtVchInfo(M).ItemDesc(11).DesciptionValue = vchData.GridInfoConsumed(M).Desc12
                tmpUdtVchInfo(M).ItemDesc(12).DesciptionValue = vchData.GridInfoConsumed(M).Desc13
                tmpUdtVchInfo(M).ItemDesc(13).DesciptionValue = vchData.GridInfoConsumed(M).Desc14
                tmpUdtVchInfo(M).ItemDesc(14).DesciptionValue = vchData.GridInfoConsumed(M).Desc15
                tmpUdtVchInfo(M).ItemDesc(15).DesciptionValue = vchData.GridInfoConsumed(M).Desc16
                tmpUdtVchInfo(M).ItemDesc(16).DesciptionValue = vchData.GridInfoConsumed(M).Desc17
                tmpUdtVchInfo(M).ItemDesc(17).DesciptionValue = vchData.GridInfoConsumed(M).Desc18
                tmpUdtVchInfo(M).ItemDesc(18).DesciptionValue = vchData.GridInfoConsumed(M).Desc19
                tmpUdtVchInfo(M).ItemDesc(19).DesciptionValue = vchData.GridInfoConsumed(M).Desc20

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Para1).Value = vchData.GridInfoConsumed(M).Para1
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Para2).Value = vchData.GridInfoConsumed(M).Para2
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Para3).Value = vchData.GridInfoConsumed(M).Para3
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Para4).Value = vchData.GridInfoConsumed(M).Para4
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Para5).Value = vchData.GridInfoConsumed(M).Para5

                ' Net amount with the currency decimals; rates, amounts, discounts and markups are
                ' formatted as in the main grid.
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).NetAmt, ConfDefaultInfoVij.CurrencyDecimalPlace)

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_IGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).IGSTPer, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_CGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).CGSTPer, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SGSTPer).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).SGSTPer, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).SGSTAmt, 2)

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).ListPriceAU, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).ListPriceSU, 2)

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Discount1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Discount1, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Discount2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Discount2, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Discount3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Discount3, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Discount4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Discount4, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Discount5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Discount5, 2)

                ' As in the main grid, discountDecimalsetting runs once the five discount cells of
                ' the row are filled.
                discountDecimalsetting(M)

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_DisAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).DisAmt1, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_DisAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).DisAmt2, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_DisAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).DisAmt3, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_DisAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).DisAmt4, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_DisAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).DisAmt5, 2)

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Markup1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Markup1, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Markup2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Markup2, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Markup3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Markup3, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Markup4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Markup4, ConfInventoryVij.ItemDiscountPriceDecimal)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Markup5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Markup5, ConfInventoryVij.ItemDiscountPriceDecimal)

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MarkAmt1).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Markamt1, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MarkAmt2).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Markamt2, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MarkAmt3).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Markamt3, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MarkAmt4).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Markamt4, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MarkAmt5).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).Markamt5, 2)


                ' These formatted totals are later overwritten by the unformatted values, as in
                ' the main grid.
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_TotalDis).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).TotalDiscount, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_TotalMrk).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).TotalMarkup, 2)

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_IGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).IGSTAmt, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_CGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).CGSTAmt, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SGSTAmt).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).SGSTAmt, 2)

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ItemMRP).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).ItemMRP, 2)

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).NetPriceAllUnit, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_PerUnitSelection).Value = vchData.GridInfoConsumed(M).PerUnitSelectionName

                ' Unlike the main grid, these are three separate Ifs, so a later match overrides
                ' an earlier one. If the alternate and main unit names are equal, the alternate
                ' list price wins. The rate is formatted with 2 decimals, not the item price
                ' decimal setting.
                If KpGridConsumed.Grid.Rows(M).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ListPriceMU).Value, 2)
                End If

                If KpGridConsumed.Grid.Rows(M).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ListPriceAU).Value, 2)
                End If

                If KpGridConsumed.Grid.Rows(M).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ListPriceSU).Value, 2)
                End If

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).NetPriceMU, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).NetPriceAU, ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).NetPriceSU, ConfInventoryVij.ItemPriceDecimal)

                ' Totals and tax amount are stored as loaded, without formatting.
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_TotalDis).Value = vchData.GridInfoConsumed(M).TotalDiscount
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AfterDiscount).Value = vchData.GridInfoConsumed(M).AfterDiscount
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_TotalMrk).Value = vchData.GridInfoConsumed(M).TotalMarkup

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AmtBeforTax).Value = KPCurrencyFormat(vchData.GridInfoConsumed(M).AmtBeforeTax, 2)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_TaxAmt).Value = vchData.GridInfoConsumed(M).TaxAmt

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_HSNCode).Value = vchData.GridInfoConsumed(M).HSNCode
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_TaxType).Value = vchData.GridInfoConsumed(M).TaxType


                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Saleman1).Value = vchData.GridInfoConsumed(M).Saleman1
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Saleman2).Value = vchData.GridInfoConsumed(M).Saleman2
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Saleman3).Value = vchData.GridInfoConsumed(M).Saleman3


                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SalemanMode1).Value = vchData.GridInfoConsumed(M).SalemanMode1
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SalemanMode2).Value = vchData.GridInfoConsumed(M).SalemanMode2
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SalemanMode3).Value = vchData.GridInfoConsumed(M).SalemanMode3


                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SalemanPer1).Value = vchData.GridInfoConsumed(M).SalemanPer1
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SalemanPer2).Value = vchData.GridInfoConsumed(M).SalemanPer2
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SalemanPer3).Value = vchData.GridInfoConsumed(M).SalemanPer3

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SalemanAmt1).Value = vchData.GridInfoConsumed(M).SalemanAmt1
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SalemanAmt2).Value = vchData.GridInfoConsumed(M).SalemanAmt2
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SalemanAmt3).Value = vchData.GridInfoConsumed(M).SalemanAmt3


                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SalemanApplied1).Value = vchData.GridInfoConsumed(M).SpcSalemanApplied1
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SalemanApplied2).Value = vchData.GridInfoConsumed(M).SpcSalemanApplied2
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SalemanApplied3).Value = vchData.GridInfoConsumed(M).SpcSalemanApplied3


                ' Tax type text comes from udtInventryGridDetails(M), the same form-level array
                ' the main grid reads, indexed by the consumed row number.
                If udtInventryGridDetails(M).TaxType = 0 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_TaxType).Value = "Exempt"
                ElseIf udtInventryGridDetails(M).TaxType = 1 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_TaxType).Value = "Zero Rated"
                ElseIf udtInventryGridDetails(M).TaxType = 2 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_TaxType).Value = "Nil Rated"
                ElseIf udtInventryGridDetails(M).TaxType = 3 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_TaxType).Value = "Non GST"
                ElseIf udtInventryGridDetails(M).TaxType = 4 Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_TaxType).Value = "Taxable"

                End If

                ' Multi-currency values are read from udtInventryGridDetails(M) as well.
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AmtBeforTax_MultiCurr).Value = udtInventryGridDetails(M).AmtBeforTax_MultiCurr
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_IGSTAmt_MultiCurr).Value = udtInventryGridDetails(M).IGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_CessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(M).CessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ACessIGSTAmt_MultiCurr).Value = udtInventryGridDetails(M).ACessIGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_CGSTAmt_MultiCurr).Value = udtInventryGridDetails(M).CGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_SGSTAmt_MultiCurr).Value = udtInventryGridDetails(M).SGSTAmt_MultiCurr
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_TaxAmt_MultiCurr).Value = udtInventryGridDetails(M).TaxAmt_MultiCurr
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_NetAmt_MultiCurr).Value = udtInventryGridDetails(M).NetAmt_MultiCurr
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_CurrencyCode).Value = udtInventryGridDetails(M).CurrencyCode
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_CurrencyRate).Value = udtInventryGridDetails(M).CurrencyRate

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_DiscountAccountName1).Value = vchData.GridInfoConsumed(M).DiscountAccount1
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_DiscountAccountName2).Value = vchData.GridInfoConsumed(M).DiscountAccount2
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_DiscountAccountName3).Value = vchData.GridInfoConsumed(M).DiscountAccount3
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_DiscountAccountName4).Value = vchData.GridInfoConsumed(M).DiscountAccount4
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_DiscountAccountName5).Value = vchData.GridInfoConsumed(M).DiscountAccount5

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MarkupAccountName1).Value = vchData.GridInfoConsumed(M).MarkupAccount1
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MarkupAccountName2).Value = vchData.GridInfoConsumed(M).MarkupAccount2
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MarkupAccountName3).Value = vchData.GridInfoConsumed(M).MarkupAccount3
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MarkupAccountName4).Value = vchData.GridInfoConsumed(M).MarkupAccount4
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MarkupAccountName5).Value = vchData.GridInfoConsumed(M).MarkupAccount5

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_DiscountAmt1).Value = vchData.GridInfoConsumed(M).DiscountAmount1
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_DiscountAmt2).Value = vchData.GridInfoConsumed(M).DiscountAmount2
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_DiscountAmt3).Value = vchData.GridInfoConsumed(M).DiscountAmount3
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_DiscountAmt4).Value = vchData.GridInfoConsumed(M).DiscountAmount4
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_DiscountAmt5).Value = vchData.GridInfoConsumed(M).DiscountAmount5

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MarkupAmt1).Value = vchData.GridInfoConsumed(M).MarkupAmount1
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MarkupAmt2).Value = vchData.GridInfoConsumed(M).MarkupAmount2
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MarkupAmt3).Value = vchData.GridInfoConsumed(M).MarkupAmount3
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MarkupAmt4).Value = vchData.GridInfoConsumed(M).MarkupAmount4
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_MarkupAmt5).Value = vchData.GridInfoConsumed(M).MarkupAmount5

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_OrginalTaxCategory_IGST).Value = vchData.GridInfoConsumed(M).ItemOrginalTaxCategory_IGST
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_OrginalTaxCategory_CGST).Value = vchData.GridInfoConsumed(M).ItemOrginalTaxCategory_CGST
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_OrginalTaxCategory_SGST).Value = vchData.GridInfoConsumed(M).ItemOrginalTaxCategory_SGST

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AccPostTax_IGST).Value = vchData.GridInfoConsumed(M).AccPostTax_IGST
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AccPostTax_CGST).Value = vchData.GridInfoConsumed(M).AccPostTax_CGST
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AccPostTax_SGST).Value = vchData.GridInfoConsumed(M).AccPostTax_SGST

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = vchData.GridInfoConsumed(M).ItemAfterBSundryAdjustment

                ' For consumed rows only the -10 value is reset to 0. There is no single-entry
                ' rule here, unlike the main grid.
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(M).ItemMultiPriceLst
                If txtType2.TextBox1.Text <> "Against Work Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Against Indent" And txtType2.TextBox1.Text <> "Against Production Order" And txtType2.TextBox1.Text <> "Against Requisition" And txtType2.TextBox1.Text <> "Job Order" Then

                    If vchData.GridInfoConsumed(M).ItemMultiPriceLst = -10 Then
                        vchData.GridInfoConsumed(M).ItemMultiPriceLst = 0
                    End If
                    ' The index is applied only when it is below the list count, and the selected
                    ' entry's text fills the name cell.
                    If txtFindIDPostion.ListBox1.Items.Count > vchData.GridInfoConsumed(M).ItemMultiPriceLst Then
                        txtFindIDPostion.ListBox1.SelectedIndex = vchData.GridInfoConsumed(M).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.GridInfoConsumed(M).ItemMultiPriceLst
                        KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ItemMultiPriceName).Value = txtFindIDPostion.ListBox1.Text
                    End If
                End If

                ' For voucher type 5 "Against Indent", the list price comes from C_MS.ItemCosting
                ' using the consumed item, its material centre, the voucher date and the Qty cell,
                ' so Qty must already be set.
                If InventryVchtype = 5 And txtType2.TextBox1.Text = "Against Indent" Then
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(C_MS.ItemCosting(vchData.GridInfoConsumed(M).ItemCode, vchData.GridInfoConsumed(M).MatCentCode, vchData.VchDate, KpGridConsumed.Grid.Rows(M).Cells(GrdTag_Qty).Value, 0, 0), ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(M).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ListPriceMU).Value, 2)
                    GridCellEditCalculate(GrdTag_ListPriceMU, 0, False)
                End If

                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_RefGrp).Value = vchData.GridInfoConsumed(M).GrdTag_RefGrpName
                ' Val yields 0 for credit-day text that is not numeric; CDbl raises an error on
                ' notional values that are not numbers.
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_RefGrpCreditDays).Value = Val(vchData.GridInfoConsumed(M).GrdTag_RefGrpCreditDays)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_NotionalAmt).Value = CDbl(vchData.GridInfoConsumed(M).NotionalAmt)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_NotionalPer).Value = CDbl(vchData.GridInfoConsumed(M).NotionalPer)
                KpGridConsumed.Grid.Rows(M).Cells(GrdTag_ItemSrno).Value = vchData.GridInfoConsumed(M).ItemSerialNo

                ' Consumed rows live in tran2 at SrNo M + 1000 for this FormID, kept apart from
                ' the main rows; consumed row 0 uses 1000. The row is inserted only when the
                ' lookup finds none, so reloading reuses it.
                rss_vchData2 = C_EQ.RunTmpSqlQueryReturn("Select * from tran2 where  FormID = '" & FormID & "' and  srno = " & M + 1000, 1)
                If rss_vchData2.RecordCount = 0 Then
                    tmpQry_vchdata = "Insert into  tran2 (FormID,SrNo) VALUES "
                    tmpQry_vchdata = tmpQry_vchdata & " ('" & FormID & "'," & M + 1000 & " )"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If

                ' Resets BSunOtherNature on every tran2 row of this FormID, not just the consumed
                ' one, and does so on each pass of the loop.
                tmpQry_vchdata = "UPDATE tran2 SET  BSunOtherNature = 0  where  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Both account columns get the code looked up from the row's account-post name.
                ' PerUnitSelection, UnitSelection and FreeUnit are all set to the main unit code,
                ' so the stored row treats the main unit as the working unit.
                tmpQry_vchdata = "UPDATE tran2 SET " & _
                   "ItemAccountPost = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AccountPost).Value, 2, 0) & _
                   " , AccPostName = " & C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(M).Cells(GrdTag_AccountPost).Value, 2, 0) & _
                   ", SubUnit = " & vchData.GridInfoConsumed(M).SubUnit & _
                   ", AltUnit = " & vchData.GridInfoConsumed(M).AltUnit & _
                   ", MainUnit = " & vchData.GridInfoConsumed(M).MainUnit & _
                   ", PerUnitSelection = " & vchData.GridInfoConsumed(M).MainUnit & _
                   ", UnitSelection = " & vchData.GridInfoConsumed(M).MainUnit & _
                   ", FreeUnit = " & vchData.GridInfoConsumed(M).MainUnit & _
                   ", MatCentCode = " & vchData.GridInfoConsumed(M).MatCentCode & _
                   " where SrNo = " & M + 1000 & " and  FormID = '" & FormID & "'"

                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' NotionalCalculateOn is taken from the form-level GlobalTmpNotionalCalOn value,
                ' the same for every consumed row.
                tmpQry_vchdata = "UPDATE tran2 SET NotionalCalculateOn = " & GlobalTmpNotionalCalOn & _
                  " where SrNo = " & M + 1000 & " and  FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                ' Runs only after the tran2 row for M + 1000 exists and holds the unit and account
                ' codes written above.
                UpdateRowSetting_Consumed(M, GrdTag_ItmName, 0)

                InsertModifyGridAddFeildChanges(M)

                ' Making row M current is what lets the VchBinItem statements below use
                ' CurrentRow.Index as the row number.
                KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(M).Cells(0)

                ''Update VchBin Itme Record 

                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and  GridSrNo = " & KpGridConsumed.Grid.CurrentRow.Index + 1001 & " ", 1)

                ' Consumed rows use GridSrNo index + 1001, so consumed row 0 is 1001 while main
                ' row 0 is 1. The delete before it keeps one row per position, and the bin columns
                ' follow the same txtMatCent2 rule as the main grid.
                If txtMatCent2.Visible = False Then

                    ' Quantities are summed with the free quantities before being joined into the
                    ' SQL text, and the net amount fills three columns.
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridConsumed.Grid.CurrentRow.Index + 1001 & ", 1  ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If

            Next M

            ' A second consumed pass starts only after every consumed row is in the grid, so each
            ' recalculation works on a complete grid.
            M = 0

            For j = 0 To 999

                M = j
                ' Stops at the first row with no item name in the grid or with ItemCode 0 in the
                ' data, whichever comes first.
                If KpGridConsumed.Grid.Rows(j).Cells(GrdTag_ItmName).Value = Nothing Then
                    Exit For
                End If
                If vchData.GridInfoConsumed(j).ItemCode = 0 Then
                    Exit For
                End If
                ' M is set to j at the top of each pass, so both calls receive the current row.
                ' The quantity recalculation runs before the row-setting update.
                GridEditCalculate_Consumed(GrdTag_MainQty, M, True)
                UpdateRowSetting_Consumed(M, GrdTag_ItmName, 0)
            Next j

        End If


        ' Totals for the first set of voucher types are shown negated: a stored lblQty of -12
        ' shows as 12. Amounts are not negated.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, ConfInventoryVij.QtyDecimal)
            ' With free quantity enabled, the label joins both formatted values with a plus sign:
            ' lblQty -12 and lblFreeQty -2 give "12+2", decimals aside.
            If ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty * -1, ConfInventoryVij.QtyDecimal) + "+" + KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty * -1, ConfInventoryVij.QtyDecimal)
            End If

            ' The alternate and sub totals label stays hidden unless alternate units are enabled.
            ' It shows "(AU: x)" without sub units and "(AU: x SU: y)" with them; sub units alone
            ' leave it hidden.
            lblAllQty.Visible = False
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
            ' The second set of voucher types shows totals as stored, with the same free-quantity
            ' and alternate/sub label rules.
            lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, ConfInventoryVij.QtyDecimal)
            If ConfInventoryVij.EnableFreeQtyinVch = True Then
                lblQty.Text = KPQuantityFormat(vchData.FormsTotalLabels.lblQty, ConfInventoryVij.QtyDecimal) + "+" + KPQuantityFormat(vchData.FormsTotalLabels.lblFreeQty, ConfInventoryVij.QtyDecimal)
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
        ' Net total is set for every voucher type. The other labels keep their earlier text for
        ' types outside both sets.
        lblNetTotal.Text = KPCurrencyFormat(vchData.FormsTotalLabels.lblNetTotal, ConfDefaultInfoVij.CurrencyDecimalPlace)

    End Sub


#End Region

End Class
