' Lists the open references of one item that the current voucher line can be adjusted against. The
' method first collects the reference codes already used on other rows of KpGridW1, so they can be
' excluded. It then builds ListView columns from the ConfInventoryVij settings and picks one SQL
' query from a long series of voucher-type and record-type cases, where a later matching case
' overwrites an earlier one. The query runs through C_EQ and each grouped row becomes one
' ListViewItem, with display text in its columns and a ';'-separated Tag holding the raw values.
' The result depends on form state set elsewhere, such as Vchtype, RectypeID, RectypeAdjustID,
' PartyCode, Vchcode, ProcessCode, MCCode, MIRecType, OpenVchType, PickIssueReceive,
' AdjustmentConsumedItem and ItemGridSrno.
Partial Public Class frmVchJobWorkAdjRef
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Fills List_obj with the outstanding references of the item whose master code is Master_Code,
    ''' and returns True only if at least one row was added. The grid's current row must exist,
    ''' because its index is compared in the exclusion loop. Column order and per-row value order
    ''' are built by two parallel sets of configuration checks, so a column added in one place needs
    ''' a matching value in the other.
    ''' </summary>
    Public Function LoadMIRECRef(ByVal List_obj As System.Windows.Forms.ListView, ByVal Master_Code As Long) As Boolean
        If KpGridW1.Grid.Rows(0).Cells(GrdTag_RefNo).Value = Nothing Then
            LoadMIRECRef = True
        End If

        Dim Cnt As Integer
        ' a holds the cell texts of one ListView row, and j is the next free slot in a while one
        ' row is filled left to right.
        Dim i As Integer, a() As String, j As Integer
        ' FillFlg becomes the return value, and it turns True only once a recordset row has been
        ' added to the list.
        Dim FillFlg As Boolean
        Dim itmItem As System.Windows.Forms.ListViewItem
        Dim ExcuteQrystr As String, MyRecordSet As ADODB.Recordset
        Dim Item_Str As String
        Dim MainQty, AltQty, SubQty As Double, Para1Nm, Para2Nm, Para3Nm, Para4Nm, Para5Nm As String
        Dim dgvRow As System.Windows.Forms.DataGridViewRow
        Dim GUID_ As System.Guid
        FillFlg = False
        GUID_ = New System.Guid("00000535-0000-0010-8000-00AA006D2EA4")
        MyRecordSet = New ADODB.Recordset
        MyRecordSet.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' The list is seeded with two placeholder codes, so the "Refcode not in (...)" clause
        ' always has a valid non-empty list, even when no other grid row holds a reference.
        Item_Str = "-99999,-99999"

        ' Gathers the reference codes already chosen on other grid rows, so the same reference
        ' cannot be picked twice on one voucher.
        For Each dgvRow In KpGridW1.Grid.Rows
            ' Scanning stops at the first row whose RefCode cell is empty. Rows after a gap are
            ' never read, so references are expected to fill the grid from the top without holes.
            If KpGridW1.Grid.Rows(dgvRow.Index).Cells(GrdTag_RefCode).Value = Nothing Then GoTo CinusExitFromforclause
            ' The row being edited is skipped, so the reference it already holds stays selectable
            ' and can be picked again or changed. For example, with RefCodes 101 and 102 in rows 0
            ' and 1 and row 1 current, Item_Str becomes "-99999,-99999,101".
            If dgvRow.Index = KpGridW1.Grid.CurrentRow.Index Then Continue For
            ' Each code is appended as raw text after a comma, so the finished string is a
            ' comma-separated list placed directly inside the SQL IN clause.
            Item_Str = Item_Str + "," & KpGridW1.Grid.Rows(dgvRow.Index).Cells(GrdTag_RefCode).Value & ""
        Next
CinusExitFromforclause:
        ' Items and columns are cleared before the columns are rebuilt, because the
        ' configuration-driven layout may differ between calls.
        List_obj.Items.Clear()
        List_obj.Columns.Clear()
        List_obj.Refresh()
        ' The optional tracking column comes first, and the row-fill code at the same
        ' configuration check puts t1 in slot 0 to keep the cells under the right headers.
        If ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
            List_obj.Columns.Add("Tracking ID", 120, HorizontalAlignment.Left)
        End If
        ' Ref No and Item Name are always present. They shift one position to the right when the
        ' tracking column is shown.
        List_obj.Columns.Add("Ref No", 80, HorizontalAlignment.Left)
        List_obj.Columns.Add("Item Name", 150, HorizontalAlignment.Left)
        ' The number of parameter columns follows NumberofParameter, and the row loop below writes
        ' that many parameter names after the item name.
        If ConfInventoryVij.ParameterDetails = True Then
            If ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                List_obj.Columns.Add("Para1", 100, HorizontalAlignment.Right)
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                List_obj.Columns.Add("Para1", 100, HorizontalAlignment.Right)
                List_obj.Columns.Add("Para2", 100, HorizontalAlignment.Right)
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                List_obj.Columns.Add("Para1", 100, HorizontalAlignment.Right)
                List_obj.Columns.Add("Para2", 100, HorizontalAlignment.Right)
                List_obj.Columns.Add("Para3", 100, HorizontalAlignment.Right)
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                List_obj.Columns.Add("Para1", 100, HorizontalAlignment.Right)
                List_obj.Columns.Add("Para2", 100, HorizontalAlignment.Right)
                List_obj.Columns.Add("Para3", 100, HorizontalAlignment.Right)
                List_obj.Columns.Add("Para4", 100, HorizontalAlignment.Right)
            Else
                List_obj.Columns.Add("Para1", 100, HorizontalAlignment.Right)
                List_obj.Columns.Add("Para2", 100, HorizontalAlignment.Right)
                List_obj.Columns.Add("Para3", 100, HorizontalAlignment.Right)
                List_obj.Columns.Add("Para4", 100, HorizontalAlignment.Right)
                List_obj.Columns.Add("Para5", 100, HorizontalAlignment.Right)
            End If
        End If
        ' The three quantity columns are always last and right-aligned. They show the summed main,
        ' alternate and sub quantities of each reference.
        List_obj.Columns.Add("Main Qty.", 100, HorizontalAlignment.Right)
        List_obj.Columns.Add("Alt. Qty.", 100, HorizontalAlignment.Right)
        List_obj.Columns.Add("Sub. Qty.", 100, HorizontalAlignment.Right)

        j = 0
        ' With tracking on and five parameters, a row needs 1 + 2 + 5 + 3 = 11 cells, slots 0 to
        ' 10. The array has 21 slots, so the widest layout fits.
        ReDim a(0 To 20)

        ' A details view with full-row selection makes one click pick the whole reference row.
        ' Check boxes are off, so only one row is chosen at a time.
        List_obj.CheckBoxes = False
        List_obj.View = View.Details
        List_obj.GridLines = True
        List_obj.FullRowSelect = True

        ' When RectypeAdjustID is 29, references come from TrackFinishGoods rather than
        ' vchitemRef. Its columns are aliased (TrackID as t1, Jobid as Refno, v1/v2/v3 as
        ' tmq/taq/tsq, Par1..Par5 as Para1..Para5), so the shared read loop below finds the same
        ' field names.
        If RectypeAdjustID = 29 And Vchtype = 4 Then
            ExcuteQrystr = "SELECT Refcode,TrackID as t1,DueDated as DueDate,Jobid as Refno,ItemCode,Srno,Srno as tmpItemSrNo, sum(v1) as tmq,sum(v2) as taq,sum(v3) as tsq"
            ' The rectype 11 filter appears twice in this query, once in the bracketed condition
            ' and once before group by. Both must be changed together to select another record
            ' type.
            ExcuteQrystr = ExcuteQrystr + " ,Par1 as Para1 ,Par2 as Para2,Par3 as Para3,Par4 as Para4,Par5 as Para5  from TrackFinishGoods where    vchcode <> 0 and  ( Rectype =  11)   "
            ' The rows are limited to the current party, other vouchers than the one being edited,
            ' the requested item, and references not already used on other grid rows.
            ExcuteQrystr = ExcuteQrystr + "and partycode = " & PartyCode & "" _
                    & " and vchcode <> " & Vchcode & "" _
                    & " and ItemCode =  " & Master_Code & "" _
                    & " and Refcode not in (" & Item_Str & ")" _
                    & " and  rectype = 11  group by ItemCode,TrackID ,DueDated,Jobid,Srno,Par1,Par2,"
            ' Grouping sums the quantity movements per reference line, and "having sum(v1) > 0"
            ' keeps only lines with a positive remaining main quantity.
            ExcuteQrystr = ExcuteQrystr + " Par3,Par4,Par5,Refcode,Srno having sum(v1) > 0"

        ElseIf RectypeAdjustID = 29 And Vchtype = 2 Then

            ' This is the same TrackFinishGoods query as for voucher type 4, repeated for voucher
            ' type 2 under adjustment type 29.
            ExcuteQrystr = "SELECT Refcode,TrackID as t1,DueDated as DueDate,Jobid as Refno,ItemCode,Srno,Srno as tmpItemSrNo, sum(v1) as tmq,sum(v2) as taq,sum(v3) as tsq"
            ExcuteQrystr = ExcuteQrystr + " ,Par1 as Para1 ,Par2 as Para2,Par3 as Para3,Par4 as Para4,Par5 as Para5  from TrackFinishGoods where    vchcode <> 0 and  ( Rectype =  11)   "
            ExcuteQrystr = ExcuteQrystr + "and partycode = " & PartyCode & "" _
                    & " and vchcode <> " & Vchcode & "" _
                    & " and ItemCode =  " & Master_Code & "" _
                    & " and Refcode not in (" & Item_Str & ")" _
                    & " and  rectype = 11  group by ItemCode,TrackID ,DueDated,Jobid,Srno,Par1,Par2,"
            ExcuteQrystr = ExcuteQrystr + " Par3,Par4,Par5,Refcode,Srno having sum(v1) > 0"

        ElseIf RectypeAdjustID = 29 And Vchtype = 39 Then

            ' This is the same rectype 11 TrackFinishGoods query, repeated for voucher type 39.
            ExcuteQrystr = "SELECT Refcode,TrackID as t1,DueDated as DueDate,Jobid as Refno,ItemCode,Srno,Srno as tmpItemSrNo, sum(v1) as tmq,sum(v2) as taq,sum(v3) as tsq"
            ExcuteQrystr = ExcuteQrystr + " ,Par1 as Para1 ,Par2 as Para2,Par3 as Para3,Par4 as Para4,Par5 as Para5  from TrackFinishGoods where    vchcode <> 0 and  ( Rectype =  11)   "
            ExcuteQrystr = ExcuteQrystr + "and partycode = " & PartyCode & "" _
                    & " and vchcode <> " & Vchcode & "" _
                    & " and ItemCode =  " & Master_Code & "" _
                    & " and Refcode not in (" & Item_Str & ")" _
                    & " and  rectype = 11  group by ItemCode,TrackID ,DueDated,Jobid,Srno,Par1,Par2,"
            ExcuteQrystr = ExcuteQrystr + " Par3,Par4,Par5,Refcode,Srno having sum(v1) > 0"

        ElseIf RectypeAdjustID = 28 And Vchtype = 11 Then

            ' Adjustment type 28 reads TrackFinishGoods rows of record type 28 instead of 11. The
            ' rest of the query matches the type 29 variant.
            ExcuteQrystr = "SELECT Refcode,TrackID as t1,DueDated as DueDate,Jobid as Refno,ItemCode,Srno,Srno as tmpItemSrNo, sum(v1) as tmq,sum(v2) as taq,sum(v3) as tsq"
            ExcuteQrystr = ExcuteQrystr + " ,Par1 as Para1 ,Par2 as Para2,Par3 as Para3,Par4 as Para4,Par5 as Para5  from TrackFinishGoods where    vchcode <> 0 and  ( Rectype =  " + CStr(28) + ")   "
            ExcuteQrystr = ExcuteQrystr + "and partycode = " & PartyCode & "" _
                    & " and vchcode <> " & Vchcode & "" _
                    & " and ItemCode =  " & Master_Code & "" _
                    & " and Refcode not in (" & Item_Str & ")" _
                    & " and  rectype = " + CStr(28) + "  group by ItemCode,TrackID ,DueDated,Jobid,Srno,Par1,Par2,"
            ExcuteQrystr = ExcuteQrystr + " Par3,Par4,Par5,Refcode,Srno having sum(v1) > 0"

        ElseIf RectypeAdjustID = 28 And Vchtype = 9 Then

            ' This is the same rectype 28 query as above, used for voucher type 9.
            ExcuteQrystr = "SELECT Refcode,TrackID as t1,DueDated as DueDate,Jobid as Refno,ItemCode,Srno,Srno as tmpItemSrNo, sum(v1) as tmq,sum(v2) as taq,sum(v3) as tsq"
            ExcuteQrystr = ExcuteQrystr + " ,Par1 as Para1 ,Par2 as Para2,Par3 as Para3,Par4 as Para4,Par5 as Para5  from TrackFinishGoods where    vchcode <> 0 and  ( Rectype =  " + CStr(28) + ")   "
            ExcuteQrystr = ExcuteQrystr + "and partycode = " & PartyCode & "" _
                    & " and vchcode <> " & Vchcode & "" _
                    & " and ItemCode =  " & Master_Code & "" _
                    & " and Refcode not in (" & Item_Str & ")" _
                    & " and  rectype = " + CStr(28) + "  group by ItemCode,TrackID ,DueDated,Jobid,Srno,Par1,Par2,"
            ExcuteQrystr = ExcuteQrystr + " Par3,Par4,Par5,Refcode,Srno having sum(v1) > 0"

        ElseIf RectypeAdjustID = 28 And Vchtype = 42 Then

            ' This is the same rectype 28 query, used for voucher type 42.
            ExcuteQrystr = "SELECT Refcode,TrackID as t1,DueDated as DueDate,Jobid as Refno,ItemCode,Srno,Srno as tmpItemSrNo, sum(v1) as tmq,sum(v2) as taq,sum(v3) as tsq"
            ExcuteQrystr = ExcuteQrystr + " ,Par1 as Para1 ,Par2 as Para2,Par3 as Para3,Par4 as Para4,Par5 as Para5  from TrackFinishGoods where    vchcode <> 0 and  ( Rectype =  " + CStr(28) + ")   "
            ExcuteQrystr = ExcuteQrystr + "and partycode = " & PartyCode & "" _
                    & " and vchcode <> " & Vchcode & "" _
                    & " and ItemCode =  " & Master_Code & "" _
                    & " and Refcode not in (" & Item_Str & ")" _
                    & " and  rectype = " + CStr(28) + "  group by ItemCode,TrackID ,DueDated,Jobid,Srno,Par1,Par2,"
            ExcuteQrystr = ExcuteQrystr + " Par3,Par4,Par5,Refcode,Srno having sum(v1) > 0"

        ElseIf (Vchtype = 13 Or Vchtype = 2) And RectypeID = 16 Then
            ' A query is built here only when PurchQuotationPartyList is 0, and it has no party
            ' filter. For any other setting this branch leaves ExcuteQrystr as any earlier code
            ' set it.
            If ConfInventoryVij.udtInvPurchaseQuotationDet.PurchQuotationPartyList = 0 Then

                ' Rows whose voucher type is the current one or 27 are included, and only lines
                ' with a positive summed MainQty are kept.
                ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and  ( Vchtype = " + CStr(Vchtype) + " Or Vchtype = " + CStr(27) + ")   and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and  rectype = " + CStr(RectypeID) + "  " & _
                           "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"

            End If
        ElseIf (Vchtype = 12 Or Vchtype = 9) And RectypeID = 1 Then
            ' This is the sale side of the quotation case: record type 1 references for voucher
            ' types 12 and 9 also match voucher type 26 rows, with no party filter, and only when
            ' SaleQuotationPartyList is 0.
            If ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 0 Then
                ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and  ( Vchtype = " + CStr(Vchtype) + " Or Vchtype = " + CStr(26) + ")   and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and  rectype = " + CStr(RectypeID) + "  " & _
                                                 "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"
            End If
        ElseIf (Vchtype = 13 Or Vchtype = 2) And RectypeID = 5 Then
            ' For record type 5 on the purchase side, the query depends on MIRecType, the
            ' party-list setting and OpenVchType. Any combination not listed leaves ExcuteQrystr
            ' unchanged.
            If ConfInventoryVij.udtInvPurchaseQuotationDet.PurchQuotationPartyList = 0 And MIRecType = 20 Then

                ' Setting 0 with MIRecType 20 takes references with OpenVch = 2 from any party.
                ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and  ( Vchtype = " + CStr(Vchtype) + " Or Vchtype = " + CStr(27) + ")   and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and OpenVch = 2 and rectype = " + CStr(5) + "  " & _
                            "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"

            ElseIf ConfInventoryVij.udtInvPurchaseQuotationDet.PurchQuotationPartyList = 1 And MIRecType = 20 Then
                ' Setting 1 limits parties to masters of type 2 whose parentgrp equals the parent
                ' group of the current party, found by C_MS.MasterCode2ParGrpCode.
                ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and ( Vchtype = " + CStr(Vchtype) + " Or Vchtype = " + CStr(27) + ")  and partycode in (select code from master1 as m where   m.mastertype=2 and m.parentgrp = " & C_MS.MasterCode2ParGrpCode(PartyCode) & ")   and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and  OpenVch = 2 and rectype = " + CStr(5) + "  " & _
                        "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"

            ElseIf MIRecType = 15 And OpenVchType = 1 Then
                ' MIRecType 15 with OpenVchType 1 takes only the current party's references with
                ' OpenVch = 1.
                ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and ( Vchtype = " + CStr(Vchtype) + " Or Vchtype = " + CStr(27) + ")  and partycode = " & PartyCode & "  and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and OpenVch = 1 and rectype = " + CStr(5) + "  " & _
                        "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"

            End If
        ElseIf (Vchtype = 12 Or Vchtype = 9) And RectypeID = 5 Then
            ' This repeats the record type 5 choice for voucher types 12 and 9, pairing them with
            ' voucher type 26 instead of 27.
            If ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 0 And MIRecType = 20 Then

                ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and ( Vchtype =  " + CStr(Vchtype) + " Or Vchtype = " + CStr(26) + ")   and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and OpenVch = 2 and rectype = " + CStr(5) + " " & _
                            "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"

            ElseIf ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 1 And MIRecType = 20 Then
                ' The party filter here uses the same parent-group subquery as the purchase
                ' branch.
                ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and ( Vchtype =  " + CStr(Vchtype) + " Or Vchtype = " + CStr(26) + ")  and partycode  in (select code from master1 as m where   m.mastertype=2 and m.parentgrp = " & C_MS.MasterCode2ParGrpCode(PartyCode) & ")  and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and  OpenVch = 2 and  rectype = " + CStr(5) + " " & _
                            "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"

            ElseIf MIRecType = 15 And OpenVchType = 1 Then
                ' MIRecType 15 with OpenVchType 1 keeps the current party's OpenVch = 1
                ' references.
                ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and ( Vchtype =  " + CStr(Vchtype) + " Or Vchtype = " + CStr(26) + ")  and partycode = " & PartyCode & " and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and OpenVch = 1 and rectype = " + CStr(5) + " " & _
                            "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"

            ElseIf MIRecType = 15 Then

                ' Any other OpenVchType under MIRecType 15 falls through to the current party's
                ' OpenVch = 2 references.
                ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and ( Vchtype =  " + CStr(Vchtype) + " Or Vchtype = " + CStr(26) + ")  and partycode = " & PartyCode & " and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and OpenVch = 2 and rectype = " + CStr(5) + " " & _
                            "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"

            End If
        End If
        ' This is a separate If, so it runs after the chain above and its query replaces any query
        ' that chain set for the same voucher and record types.
        If Vchtype = 2 And RectypeID = 25 Then 'Invoice Ref to Delivery challan
            ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where   vchcode <> " + CStr(Vchcode) + " and  ( Vchtype = " + CStr(Vchtype) + " Or Vchtype = " + CStr(4) + ")  and partycode = " & PartyCode & "  and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = " + CStr(25) + "  " & _
                              "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"

        ElseIf Vchtype = 9 And RectypeID = 8 Then
            ' Voucher type 9 with record type 8 takes the current party's references recorded
            ' under voucher types 9 or 11.
            ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where   vchcode <> " + CStr(Vchcode) + " and ( Vchtype =  " + CStr(Vchtype) + " Or Vchtype = " + CStr(11) + ")  and partycode = " & PartyCode & " and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = " + CStr(8) + " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"

        End If


        ' Any voucher type 13, 2 or 4 with a record type other than 3 or 5 enters this branch. For
        ' example, Vchtype 13 with RectypeID 16 first gets the quotation query at the earlier
        ' RectypeID 16 case, and then this branch overwrites it with the query built for record
        ' type 16.
        If (Vchtype = 13 Or Vchtype = 2 Or Vchtype = 4) And (RectypeID <> 3 And RectypeID <> 5) Then 'check for Issue Material Refrence
            If RectypeID = 18 Or RectypeID = 16 Then
                ' tmpItemSrNo is looked up by a subquery from the vchitemRef row with method = 1
                ' for the same refcode, so ItemSrno is left out of the group by here. The query
                ' also filters on AdjRecType equal to RectypeAdjustID.
                ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,(select ItemSrNo from vchitemRef as q where   method = 1 and q.refcode = vchitemRef.Refcode) as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + "  and partycode = " & PartyCode & "  and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and  rectype = " + CStr(RectypeID) + " and  AdjRecType = " + CStr(RectypeAdjustID) + "  " & _
                                      "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode having sum(MainQty) > 0"
            ElseIf RectypeID = 21 Or RectypeID = 17 Then
                ' PurchOrderPartyList chooses the party filter for record types 21 and 17: 0 for
                ' any party, 1 for the current party's parent group, 2 for parties sharing
                ' master1.v38 with the current party.
                If ConfInventoryVij.udtInvPurchaseOrderDet.PurchOrderPartyList = 0 Then
                    ' The item code is taken by a top-1 subquery on the same refcode, and results
                    ' are ordered by refno. Lines are still limited to Master_Code by the where
                    ' clause.
                    ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and itemcode=" + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = " + CStr(RectypeID) + "  " & _
                                      "group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno having sum(MainQty) > 0 order by refno"

                ElseIf ConfInventoryVij.udtInvPurchaseOrderDet.PurchOrderPartyList = 1 Then
                    ' Setting 1 uses the same parent-group subquery as the quotation branches.
                    ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and itemcode =" + CStr(Master_Code) + " and partycode  in (select code from master1 as m where   m.mastertype=2 and m.parentgrp = " & C_MS.MasterCode2ParGrpCode(PartyCode) & ")    and Refcode not in (" + Item_Str + ") and rectype = " + CStr(RectypeID) + " " & _
                                   "group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno having sum(MainQty) > 0 order by refno"

                ElseIf ConfInventoryVij.udtInvPurchaseOrderDet.PurchOrderPartyList = 2 Then
                    ' Setting 2 matches parties of master type 2 whose v38 equals the current
                    ' party's v38.
                    ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and itemcode =" + CStr(Master_Code) + " and partycode  in (select code from master1 as m where   m.mastertype=2 and m.v38 =(select v38 from master1 as m where   m.code=" & PartyCode & "))    and Refcode not in (" + Item_Str + ") and rectype = " + CStr(RectypeID) + " " & _
                                   "group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno having sum(MainQty) > 0 order by refno"

                End If
            End If
        ElseIf Vchtype = 5 Or Vchtype = 31 Or Vchtype = 13 Then
            If RectypeID = 3 Then
                ' Record type 3 references are listed for the item with no party filter.
                ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + "   and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and  rectype = " + CStr(RectypeID) + " " & _
                                   "group by Refno,ItemCode,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,t1,DueDate,ItemSrno having sum(MainQty) > 0"
            ElseIf RectypeID = 5 Or RectypeID = 2 Then 'check for Order Refrence
                ' In this branch the SaleOrderPartyList settings 0, 1 and 2 each build a query
                ' with no party filter. The three differ only in spacing.
                If ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 0 Then
                    ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and itemcode=" + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = " + CStr(RectypeID) + "  " & _
                                             "group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno having sum(MainQty) > 0 order by refno"

                ElseIf ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 1 Then
                    ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and itemcode =" + CStr(Master_Code) + "     and Refcode not in (" + Item_Str + ") and rectype = " + CStr(RectypeID) + " " & _
                                   "group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno having sum(MainQty) > 0 order by refno"

                ElseIf ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 2 Then
                    ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and itemcode =" + CStr(Master_Code) + "     and Refcode not in (" + Item_Str + ") and rectype = " + CStr(RectypeID) + " " & _
                                   "group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno having sum(MainQty) > 0 order by refno"

                End If
            End If
        ElseIf Vchtype = 12 Or Vchtype = 9 Or Vchtype = 11 Then
            If RectypeID = 3 Or RectypeID = 1 Then
                ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + "  and partycode = " & PartyCode & "  and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and  rectype = " + CStr(RectypeID) + " " & _
                                   "group by Refno,ItemCode,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,t1,DueDate,ItemSrno having sum(MainQty) > 0"

            ElseIf RectypeID = 5 Or RectypeID = 2 Then 'check for Order Refrence
                ' SaleOrderPartyList picks the party filter the same way as PurchOrderPartyList
                ' above: 0 for any party, 1 for the parent group, 2 for a shared v38.
                If ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 0 Then
                    ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and itemcode=" + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = " + CStr(RectypeID) + "  " & _
                                             "group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno having sum(MainQty) > 0 order by refno"

                ElseIf ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 1 Then
                    ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and itemcode =" + CStr(Master_Code) + " and partycode  in (select code from master1 as m where   m.mastertype=2 and m.parentgrp = " & C_MS.MasterCode2ParGrpCode(PartyCode) & ")    and Refcode not in (" + Item_Str + ") and rectype = " + CStr(RectypeID) + " " & _
                                   "group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno having sum(MainQty) > 0 order by refno"

                ElseIf ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 2 Then
                    ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and itemcode =" + CStr(Master_Code) + " and partycode  in (select code from master1 as m where   m.mastertype=2 and m.v38 =(select v38 from master1 as m where   m.code=" & PartyCode & "))    and Refcode not in (" + Item_Str + ") and rectype = " + CStr(RectypeID) + " " & _
                                   "group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno having sum(MainQty) > 0 order by refno"

                End If
            End If
        End If

        ' Voucher type 4 with PickIssueReceive 6 replaces any earlier query with record type 6
        ' references from voucher types 4 or 11, for any party.
        If Vchtype = 4 And PickIssueReceive = 6 Then
            ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and ( Vchtype = " + CStr(4) + " Or Vchtype = " + CStr(11) + ") and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = " + CStr(6) + "  " & _
                              "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"

        End If

        ' Voucher type 11 with PickIssueReceive 7 does the same for record type 7.
        If Vchtype = 11 And PickIssueReceive = 7 Then
            ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and ( Vchtype = " + CStr(4) + " Or Vchtype = " + CStr(11) + ") and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = " + CStr(7) + "  " & _
                              "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"
        End If

        ' This chain runs after all the earlier ones. For voucher types 4 and 2 with record type
        ' 3, it replaces any earlier query with record type 3 references from voucher types 4 or
        ' 2.
        If (Vchtype = 4 Or Vchtype = 2) And RectypeID = 3 Then
            ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    vchcode <> " + CStr(Vchcode) + " and ( Vchtype = " + CStr(4) + " Or Vchtype = " + CStr(2) + ") and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = 3  " & _
                       "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"
        ElseIf Vchtype = 11 And RectypeID = 3 Then

        ElseIf (Vchtype = 11) And (RectypeID = 41) Then
            ' Record type 41 references are limited to the current ProcessCode, t3 other than '1'
            ' and v6 = 2. The grouped query is wrapped so that the outer "where tmq>0" does the
            ' positive-quantity check instead of a having clause.
            ExcuteQrystr = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where   v4 = " & ProcessCode & " and t3<>'1' and v6=2  and  vchcode <> " + CStr(Vchcode) + "  and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = " + CStr(RectypeID) + " " & _
                           "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode ) as v  where   tmq>0   "

        ElseIf (Vchtype = 4) And (RectypeID = 41) Then
            ' Voucher type 4 uses the same wrapped record type 41 query but with v6 = 1.
            ExcuteQrystr = "select * from ( SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt" & _
                           " from vchitemRef where   v4 = " & ProcessCode & " and t3<>'1' and v6=1  and  vchcode <> " + CStr(Vchcode) + "  and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = " + CStr(41) + "  " & _
                           "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode  ) as v  where   tmq>0"

        ElseIf (Vchtype = 5 And RectypeID = 41) Then
            ' Voucher type 5 with record type 41 instead requires t3 = '1' for the current
            ' process.
            ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where   v4 = " & ProcessCode & " and t3='1' and vchcode <> " + CStr(Vchcode) + "  and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = " + CStr(RectypeID) + "  " & _
                           "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"

        ElseIf Vchtype = 5 And RectypeID <> 3 Then
            ' For voucher type 5 with any record type except 3 or 41, this filters on both
            ' PartyCode and MCCode. It replaces the earlier Vchtype 5 query: for example,
            ' RectypeID 2 first gets the sale-order query and then this one.
            ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where    PartyCode = " & PartyCode & " and MCCode = " & MCCode & " and vchcode <> " + CStr(Vchcode) + "  and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = " + CStr(RectypeID) + "  " & _
                          "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"
        End If

        ' Voucher type 6 with record type 39 lists the current party's record type 39 references.
        If Vchtype = 6 And RectypeID = 39 Then
            ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where   PartyCode = " & PartyCode & " and   vchcode <> " + CStr(Vchcode) + " and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = " + CStr(39) + "  " & _
                          "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"

        ElseIf Vchtype = 6 Then
            ' Any other record type on voucher type 6 also lists record type 39 references, but
            ' matches MCCode against PartyCode instead of the party column.
            ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where   MCCode = " & PartyCode & " and   vchcode <> " + CStr(Vchcode) + " and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = " + CStr(39) + "  " & _
                            "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"
        End If

        ' Every voucher type 8 call ends up with one of these two queries, whatever RectypeID is.
        ' AdjustmentConsumedItem chooses v6 = 2 when True and v6 = 1 when False.
        If Vchtype = 8 Then
            If AdjustmentConsumedItem = True Then
                ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where   MCCode = " & PartyCode & " and   vchcode <> " + CStr(Vchcode) + "  and ItemCode =  " + CStr(Master_Code) + " and v6=2 and Refcode not in (" + Item_Str + ") and rectype = " + CStr(39) + "  " & _
                            "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"
            Else

                ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where   MCCode = " & PartyCode & " and   vchcode <> " + CStr(Vchcode) + "  and ItemCode =  " + CStr(Master_Code) + " and v6=1 and Refcode not in (" + Item_Str + ") and rectype = " + CStr(39) + "  " & _
                            "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"
            End If

        End If

        ' Voucher type 8 with record type 41 then overwrites that query with the process-based
        ' record type 41 query, using the same v6 choice from AdjustmentConsumedItem.
        If Vchtype = 8 And RectypeID = 41 Then
            If AdjustmentConsumedItem = True Then
                ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where   v4 = " & ProcessCode & " and t3<>'1' and v6=2 and   vchcode <> " + CStr(Vchcode) + "  and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = " + CStr(41) + "  " & _
                            "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"

            Else


                ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where   v4 = " & ProcessCode & " and t3<>'1' and v6=1 and   vchcode <> " + CStr(Vchcode) + "  and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = " + CStr(41) + "  " & _
                            "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"
            End If
        End If


        If Vchtype = 9 And RectypeID = 12 Then
            ' Voucher type 9 with record type 12 lists the current party's references for the
            ' current process with t3 other than '1'.
            ExcuteQrystr = "SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo, sum(MainQty) as tmq,sum(AltQty) as taq,sum(SubQty) as tsq ,Para1,Para2,Para3,Para4,Para5,sum(Amount) as ParAmt  from vchitemRef where   PartyCode = " & PartyCode & " and t3<>'1' and v4=" & ProcessCode & " and   vchcode <> " + CStr(Vchcode) + "  and ItemCode =  " + CStr(Master_Code) + " and Refcode not in (" + Item_Str + ") and rectype = " + CStr(12) + "  " & _
                           "group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno having sum(MainQty) > 0"
        End If

        Dim Opr_Tmp As String
        Cnt = 0 : i = 0
        Opr_Tmp = ""
        Para1Nm = "" : Para2Nm = "" : Para3Nm = "" : Para4Nm = "" : Para5Nm = ""

        With C_EQ
            ' The one query left in ExcuteQrystr after all the cases is run through
            ' C_EQ.RunSqlQueryReturn, and its recordset replaces the one created at the start.
            MyRecordSet = .RunSqlQueryReturn(ExcuteQrystr, 1)
        End With

        ' The items are cleared again just before filling, so the list holds only rows from this
        ' query.
        List_obj.Items.Clear()
        ' Every recordset row becomes one ListView item, and the loop reads fields by name. Each
        ' query above must therefore return Para1 to Para5, t1, refno, ItemCode, tmq, taq, tsq,
        ' refcode, srno and DueDate.
        Do While Not MyRecordSet.EOF

            ' a is reused for every row, so the slots the widest layout can use (0 to 10) are
            ' blanked before filling.
            a(0) = "" : a(1) = "" : a(2) = ""
            a(3) = "" : a(4) = "" : a(5) = ""
            a(6) = "" : a(7) = "" : a(8) = ""
            a(9) = "" : a(10) = ""
            ' j restarts at 0 so that each row's cells are written from the first column.
            j = 0
            ' All five parameter codes are turned into names every row, whatever the
            ' configuration. The Tag stores all five names even when fewer parameter columns are
            ' shown.
            Para1Nm = C_MS.MasterParameterCode2Name(MyRecordSet.Fields("Para1").Value)
            Para2Nm = C_MS.MasterParameterCode2Name(MyRecordSet.Fields("Para2").Value)
            Para3Nm = C_MS.MasterParameterCode2Name(MyRecordSet.Fields("Para3").Value)
            Para4Nm = C_MS.MasterParameterCode2Name(MyRecordSet.Fields("Para4").Value)
            Para5Nm = C_MS.MasterParameterCode2Name(MyRecordSet.Fields("Para5").Value)

            ' This mirrors the column setup: the tracking value goes first only when the tracking
            ' column was added.
            If ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo = True Then
                a(j) = MyRecordSet.Fields("t1").Value
                j = j + 1
            End If
            ' The ref no and the item name, looked up from ItemCode through C_MS.MasterCode2Name,
            ' fill the next two slots.
            a(j) = MyRecordSet.Fields("refno").Value
            j = j + 1
            a(j) = C_MS.MasterCode2Name(MyRecordSet.Fields("ItemCode").Value)
            j = j + 1

            ' The parameter names fill as many slots as NumberofParameter columns were added. For
            ' example, with tracking on and three parameters, slots 3 to 5 hold the names and j is
            ' 6 afterwards.
            If ConfInventoryVij.ParameterDetails = True Then
                If ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                    a(j) = Para1Nm
                    j = j + 1
                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                    a(j) = Para1Nm
                    j = j + 1
                    a(j) = Para2Nm
                    j = j + 1
                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                    a(j) = Para1Nm
                    j = j + 1
                    a(j) = Para2Nm
                    j = j + 1
                    a(j) = Para3Nm
                    j = j + 1
                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                    a(j) = Para1Nm
                    j = j + 1
                    a(j) = Para2Nm
                    j = j + 1
                    a(j) = Para3Nm
                    j = j + 1
                    a(j) = Para4Nm
                    j = j + 1
                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofParameter = 5 Then
                    a(j) = Para1Nm
                    j = j + 1
                    a(j) = Para2Nm
                    j = j + 1
                    a(j) = Para3Nm
                    j = j + 1
                    a(j) = Para4Nm
                    j = j + 1
                    a(j) = Para5Nm
                    j = j + 1
                End If
            End If
            ' Each summed quantity is shown as its absolute value through KPCurrencyFormat. With
            ' tracking on and three parameters, main, alternate and sub quantities land in slots
            ' 6, 7 and 8.
            If MyRecordSet.Fields("tmq").Value < 0 Then
                a(j) = KPCurrencyFormat(MyRecordSet.Fields("tmq").Value * -1, 2)
                j = j + 1
            Else
                a(j) = KPCurrencyFormat(MyRecordSet.Fields("tmq").Value, 2)
                j = j + 1
            End If
            ' The alternate quantity can be negative even when the main quantity is positive,
            ' because only the main sum is filtered. Its sign is dropped for display only.
            If MyRecordSet.Fields("taq").Value < 0 Then
                a(j) = KPCurrencyFormat(MyRecordSet.Fields("taq").Value * -1, 2)
                j = j + 1
            Else
                a(j) = KPCurrencyFormat(MyRecordSet.Fields("taq").Value, 2)
                j = j + 1
            End If

            ' The sub quantity gets the same sign handling as the alternate quantity.
            If MyRecordSet.Fields("tsq").Value < 0 Then
                a(j) = KPCurrencyFormat(MyRecordSet.Fields("tsq").Value * -1, 2)
                j = j + 1
            Else
                a(j) = KPCurrencyFormat(MyRecordSet.Fields("tsq").Value, 2)
                j = j + 1
            End If
            ' The item's columns come from a in order, so the cell order must match the column
            ' headers added earlier.
            itmItem = New System.Windows.Forms.ListViewItem(a)
            ' The Tag keeps the raw values by position: 0 refno, 1 ItemCode, 2 to 6 the parameter
            ' names, 7 to 9 the signed tmq, taq and tsq, 10 refcode, 11 srno, 12 ItemGridSrno + 1,
            ' 13 DueDate. There is a trailing ';', so a split on ';' gives 15 parts with an empty
            ' last one.
            itmItem.Tag = MyRecordSet.Fields("refno").Value & ";" & MyRecordSet.Fields("ItemCode").Value & ";" & Para1Nm & ";" & Para2Nm & ";" & Para3Nm & ";" & Para4Nm & ";" & Para5Nm & ";" & MyRecordSet.Fields("tmq").Value & ";" & MyRecordSet.Fields("taq").Value & ";" & MyRecordSet.Fields("tsq").Value & ";" & MyRecordSet.Fields("refcode").Value & ";" & MyRecordSet.Fields("srno").Value & ";" & ItemGridSrno + 1 & ";" & MyRecordSet.Fields("DueDate").Value & ";"

            List_obj.Items.Add(itmItem)

            ' Any single row added makes the function return True.
            FillFlg = True
            Cnt = Cnt + 1
            i = i + 1
            FillFlg = True
            ' Moving to the next record is the only step that ends the loop, at EOF. An empty
            ' result leaves the list empty and FillFlg False.
            MyRecordSet.MoveNext()
        Loop
        ' The recordset is closed once all rows have been copied into the list.
        MyRecordSet.Close()
        ' The function returns False when the query gave no rows and True when at least one
        ' reference was listed.
        Return FillFlg
    End Function
End Class
