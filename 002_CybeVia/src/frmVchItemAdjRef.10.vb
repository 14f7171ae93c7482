' Lists reference entries from vchitemRef for one item in a ListView, leaving out references
' already chosen on the form's other grid rows. LoadMIRECRef first collects the reference codes of
' those rows. It then picks one SQL text from the voucher type, record type and inventory
' settings, and any later matching block replaces an earlier one. The query runs through C_EQ.
' Each record with a positive summed main quantity becomes a list row whose cells follow the
' columns just added, and the raw values go into the item's Tag as a semicolon-separated string.
' The form's fields (Vchtype, RectypeID, Vchcode, PartyCode and the others) must be set before the
' call, and the grid must have a current row.
Imports GALRAZO
Partial Public Class frmVchItemAdjRef
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears and rebuilds List_obj with the reference rows found for item Master_Code, and returns
    ''' whether the query produced any record. Besides its two arguments it reads form state: the
    ''' grid KpGridW1; Vchtype, RectypeID, RectypeAdjustID, Vchcode, PartyCode, MCCode, ProcessCode,
    ''' MIRecType, OpenVchType, PickIssueReceive, AdjustmentConsumedItem and ItemGridSrno; and
    ''' GlobalConstant.ConfInventoryVij settings. The result becomes True as soon as one record is
    ''' read, even if every record is later skipped for a non-positive quantity, so True does not
    ''' promise visible list items.
    ''' </summary>
    Public Function LoadMIRECRef(ByVal List_obj As ListView, ByVal Master_Code As Long) As Boolean
        Dim cri As String
        Dim oItem As ListViewItem
        ' Holds the cells of one list row. The 21 slots cover the widest layout, which uses 11
        ' cells: tracking ID, ref no, item name, five parameters and three quantities.
        Dim ItemListRow(20) As String
        Dim PCode1 As String
        Dim PCode2 As String
        Dim PCode3 As String
        Dim PCode4 As String
        Dim PCode5 As String
        Dim Bal_qty As String
        Dim salnetamt As Double
        Dim salntqty As Double
        Dim salgrsamtdtl As Double
        ' strv24 becomes the comma list placed inside the SQL NOT IN clause that hides references
        ' already picked on other grid rows.
        Dim strv24 As String
        Dim m As Boolean
        Dim RsP As ADODB.Recordset


        If KpGridW1.Grid.Rows(0).Cells(GrdTag_RefNo).Value = Nothing Then
            m = True
        End If
        ' Stays False unless the read loop near the end sees at least one record.
        LoadMIRECRef = False
        RsP = New ADODB.Recordset
        RsP.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Two fixed values seed the list so the NOT IN clause always has entries. With no other
        ' filled grid rows the SQL reads Refcode not in (-99999,-99999) and still parses.
        strv24 = "-99999,-99999"
        Dim ItemRow As DataGridViewRow
        ' Walks the grid from the top and collects each row's GrdTag_RefCode value. The first row
        ' with an empty reference code ends the walk, so codes on rows below a blank row are not
        ' excluded from the list.
        For Each ItemRow In KpGridW1.Grid.Rows
            If KpGridW1.Grid.Rows(ItemRow.Index).Cells(GrdTag_RefCode).Value = Nothing Then
                Exit For
            End If
            ' The row being edited is skipped so its own reference stays in the list and can be
            ' chosen again. Example: codes 101, 102 and 103 with the current row on 102 give
            ' -99999,-99999,101,103. CurrentRow.Index is read on every pass, so the grid needs a
            ' current row when this runs.
            If ItemRow.Index = KpGridW1.Grid.CurrentRow.Index Then
            Else
                ' The cell value goes into the SQL text without quotes, so the IN list parses only
                ' while reference codes are numeric. Appending "" turns the cell value into a
                ' string before concatenation.
                strv24 = strv24 & "," & KpGridW1.Grid.Rows(ItemRow.Index).Cells(GrdTag_RefCode).Value & ""
            End If
        Next

        ' Both items and columns are dropped so the header can be rebuilt for the current
        ' settings. Without clearing the columns, each call would append another full set of
        ' headers.
        List_obj.Items.Clear()
        List_obj.Columns.Clear()
        List_obj.Refresh()

        ' Header order is: optional Tracking ID, Ref No, Item Name, the parameter columns, then
        ' Main, Alt and Sub Qty. The row loop fills cells in this same order under the same
        ' settings. Any column added here needs a matching cell there, or values shift under the
        ' wrong headers.
        If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo Then
            List_obj.Columns.Add("Tracking ID", 120, HorizontalAlignment.Left)
        End If
        List_obj.Columns.Add("Ref No", 80, HorizontalAlignment.Left)
        List_obj.Columns.Add("Item Name", 150, HorizontalAlignment.Left)
        ' When parameter details are on, NumberofParameter 1 to 4 adds that many Para columns. Any
        ' other value takes the last branch and adds five.
        If GlobalConstant.ConfInventoryVij.ParameterDetails Then
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                List_obj.Columns.Add("Para1", 100, HorizontalAlignment.Right)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                List_obj.Columns.Add("Para1", 100, HorizontalAlignment.Right)
                List_obj.Columns.Add("Para2", 100, HorizontalAlignment.Right)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                List_obj.Columns.Add("Para1", 100, HorizontalAlignment.Right)
                List_obj.Columns.Add("Para2", 100, HorizontalAlignment.Right)
                List_obj.Columns.Add("Para3", 100, HorizontalAlignment.Right)
            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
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
        ' The three quantity columns come last and are added on every call, whatever the settings.
        List_obj.Columns.Add("Main Qty.", 100, HorizontalAlignment.Right)
        List_obj.Columns.Add("Alt. Qty.", 100, HorizontalAlignment.Right)
        List_obj.Columns.Add("Sub. Qty.", 100, HorizontalAlignment.Right)

        ' do_ListColCount is the next free cell index while a row is built. It restarts at 0 for
        ' each shown record.
        Dim do_ListColCount As Integer
        do_ListColCount = 0

        ' Reallocates the 21-slot row buffer with every slot empty before the first record is
        ' read.
        ReDim ItemListRow(20)

        ' Details view with full-row selection shows the columns added above. Checkboxes are off,
        ' so a row is picked by selecting it, not by ticking it.
        List_obj.CheckBoxes = False
        List_obj.View = View.Details
        List_obj.GridLines = True
        List_obj.FullRowSelect = True


        ' Query selection: cri starts unassigned, and each matching block below overwrites it
        ' completely, so the last block whose condition holds decides the SQL. Example: Vchtype 2
        ' with RectypeID 25 first gets the rectype 25 query here. The Vchtype 2 and RectypeID 25
        ' block further down then replaces it with one that also filters by PartyCode and accepts
        ' Vchtype 4 entries. When no block matches, the default at the end builds a plain rectype
        ' query.
        If RectypeID = 25 Then
            ' Shared query shape: the inner SELECT takes method=1 rows of vchitemRef for item
            ' Master_Code, from vouchers other than Vchcode, whose Refcode is not in strv24, with
            ' the chosen rectype. The correlated subqueries sum MainQty, AltQty, SubQty and Amount
            ' over every vchitemRef row with the same RefCode, giving tmq, taq, tsq and ParAmt.
            ' Example: a reference entered with MainQty 10 plus later rows of -4 gives tmq 6.
            ' GROUP BY folds duplicate rows, and the outer select * lets later clauses filter or
            ' sort on those aliases.
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            ' vchcode <> Vchcode leaves out the voucher being edited only in the row filter. The
            ' sum subqueries have no voucher condition, so rows already saved under that voucher
            ' still count in tmq, taq and tsq.
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and  vchcode <> " & Vchcode & "   "
            cri = cri & " and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") and"
            cri = cri & "  rectype = " & RectypeID & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3"
            cri = cri & ",Para4,Para5,Refcode,ItemSrno ) as v "
        ElseIf RectypeID = 27 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5 from vchitemRef where  method=1 and  vchcode <> " & Vchcode & "    "
            cri = cri & "  and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") and  "
            cri = cri & "  rectype = " & RectypeID & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5"
            cri = cri & "  ,Refcode,ItemSrno ) as v "
        ElseIf RectypeID = 55 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5 from vchitemRef where  method=1 and  vchcode <> " & Vchcode & "    "
            cri = cri & "  and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") and  "
            cri = cri & "  rectype = " & RectypeID & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5"
            cri = cri & "  ,Refcode,ItemSrno ) as v "
        ElseIf RectypeID = 8 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and  vchcode <> " & Vchcode & "    "
            cri = cri & "  and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") and  "
            cri = cri & "  rectype = " & RectypeID & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5"
            cri = cri & "  ,Refcode,ItemSrno ) as v "
        ElseIf RectypeID = 10 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where   method=1 and vchcode <> " & Vchcode & "    "
            cri = cri & "  and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") and  "
            cri = cri & "  rectype = " & RectypeID & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5"
            cri = cri & "  ,Refcode,ItemSrno ) as v "
        ElseIf (Vchtype = 13 Or Vchtype = 2) And RectypeID = 16 Then
            If GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PurchQuotationPartyList = 0 Then
                cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                cri = cri & ",Para1,Para2,Para3,Para4,Para5   from vchitemRef where  method=1 and  vchcode <> " & Vchcode & " "
                ' The parentheses keep the OR local. Without them, Vchtype 27 entries would bypass
                ' the item, reference and rectype conditions that follow.
                cri = cri & "  and  ( Vchtype = " & Vchtype & " Or Vchtype = " & 27 & ")   and ItemCode =  " & Master_Code & " "
                cri = cri & "  and Refcode not in (" & strv24 & ") and  rectype = " & RectypeID & "  "
                cri = cri & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
            End If
        ElseIf (Vchtype = 12 Or Vchtype = 9) And RectypeID = 1 Then
            If GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 0 Then
                cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and  vchcode <> " & Vchcode & " "
                cri = cri & "  and  ( Vchtype = " & Vchtype & " Or Vchtype = " & 26 & ")   and ItemCode =  " & Master_Code & " "
                cri = cri & "  and Refcode not in (" & strv24 & ") and  rectype = " & RectypeID & "  group by ItemCode,t1,DueDate"
                cri = cri & "  ,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
            End If
        ElseIf (Vchtype = 13 Or Vchtype = 2) And RectypeID = 5 Then
            If GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PurchQuotationPartyList = 0 And MIRecType = 20 Then
                cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where   method=1 and vchcode <> " & Vchcode & " "
                cri = cri & "  and  ( Vchtype = " & Vchtype & " Or Vchtype = " & 27 & ")   and ItemCode =  " & Master_Code & " "
                cri = cri & "  and Refcode not in (" & strv24 & ") and OpenVch = 2 and rectype = " & 5 & "  "
                cri = cri & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
            ElseIf GlobalConstant.ConfInventoryVij.udtInvPurchaseQuotationDet.PurchQuotationPartyList = 1 And MIRecType = 20 Then
                cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                cri = cri & ",Para1,Para2,Para3,Para4,Para5 from vchitemRef where  method=1 and  vchcode <> " & Vchcode & " "
                cri = cri & "  and ( Vchtype = " & Vchtype & " Or Vchtype = " & 27 & ")  "
                ' Party codes are limited to master1 rows of mastertype 2 whose parentgrp equals
                ' the group C_MS.MasterCode2ParGrpCode returns for PartyCode. That lookup runs
                ' while the string is built, before the query is sent.
                cri = cri & "  and partycode in (select code from master1 as m where   m.mastertype=2 and m.parentgrp = " & C_MS.MasterCode2ParGrpCode(PartyCode) & ")  "
                cri = cri & "   and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") and  OpenVch = 2 and rectype = " & 5 & ""
                cri = cri & "    group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
            ElseIf MIRecType = 15 And OpenVchType = 1 Then
                cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                cri = cri & ",Para1,Para2,Para3,Para4,Para5 from vchitemRef where  method=1 and  vchcode <> " & Vchcode & ""
                cri = cri & "   and ( Vchtype = " & Vchtype & " Or Vchtype = " & 27 & ")  "
                cri = cri & "  and partycode = " & PartyCode & "  and ItemCode =  " & Master_Code & " and "
                cri = cri & "  Refcode not in (" & strv24 & ") and OpenVch = 1 and rectype = " & 5 & " "
                cri = cri & "   group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
            End If
        ElseIf (Vchtype = 12 Or Vchtype = 9) And RectypeID = 5 Then
            If GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 0 And MIRecType = 20 Then
                cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and  vchcode <> " & Vchcode & " "
                cri = cri & "  and ( Vchtype =  " & Vchtype & " Or Vchtype = " & 26 & ")   and ItemCode =  " & Master_Code & " "
                cri = cri & "  and Refcode not in (" & strv24 & ") and OpenVch = 2 and rectype = " & 5 & " "
                cri = cri & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
            ElseIf GlobalConstant.ConfInventoryVij.udtInvSaleQuotationDet.SaleQuotationPartyList = 1 And MIRecType = 20 Then
                cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and  vchcode <> " & Vchcode & " "
                cri = cri & "  and ( Vchtype =  " & Vchtype & " Or Vchtype = " & 26 & ")  "
                cri = cri & "  and partycode  in (select code from master1 as m where   m.mastertype=2 and m.parentgrp = " & C_MS.MasterCode2ParGrpCode(PartyCode) & ")  "
                cri = cri & "  and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") and  OpenVch = 2 "
                cri = cri & "  and  rectype = " & 5 & " group by ItemCode,t1,DueDate,Refno,Srno,Para1"
                cri = cri & "  ,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
            ElseIf MIRecType = 15 And OpenVchType = 1 Then
                cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and  vchcode <> " & Vchcode & " "
                cri = cri & "  and ( Vchtype =  " & Vchtype & " Or Vchtype = " & 26 & ")  and partycode = " & PartyCode & " "
                cri = cri & "  and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") and OpenVch = 1 "
                cri = cri & "  and rectype = " & 5 & " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5"
                cri = cri & "  ,Refcode,ItemSrno ) as v "
            ElseIf MIRecType = 15 Then
                cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                cri = cri & ",Para1,Para2,Para3,Para4,Para5   from vchitemRef where  method=1 and  vchcode <> " & Vchcode & " "
                cri = cri & "  and ( Vchtype =  " & Vchtype & " Or Vchtype = " & 26 & ")  and partycode = " & PartyCode & " "
                cri = cri & "  and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") and OpenVch = 2 "
                cri = cri & "  and rectype = " & 5 & " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5"
                cri = cri & "  ,Refcode,ItemSrno ) as v "
            End If
        End If
        ' Replaces the rectype 25 query from the first chain when Vchtype is 2. It adds the
        ' PartyCode condition and accepts entries of Vchtype 2 or 4.
        If Vchtype = 2 And RectypeID = 25 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where method=1 and  vchcode <> " & Vchcode & " "
            cri = cri & "  and  ( Vchtype = " & Vchtype & " Or Vchtype = " & 4 & ")  and partycode = " & PartyCode & "  "
            cri = cri & "  and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") "
            cri = cri & "  and rectype = " & 25 & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2"
            cri = cri & "  ,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
        ElseIf Vchtype = 9 And RectypeID = 8 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where method=1 and  vchcode <> " & Vchcode & ""
            cri = cri & "   and ( Vchtype =  " & Vchtype & " Or Vchtype = " & 11 & ")  and partycode = " & PartyCode & " "
            cri = cri & "  and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") "
            cri = cri & "  and rectype = " & 8 & " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3"
            cri = cri & "  ,Para4,Para5,Refcode,ItemSrno ) as v "
        End If
        ' Record type 38 gets no party or voucher-type condition, whatever the voucher type.
        If RectypeID = 38 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and vchcode <> " & Vchcode & ""
            cri = cri & "   and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ")"
            cri = cri & "   and rectype = " & 38 & "  group by ItemCode,t1,DueDate"
            cri = cri & "  ,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
        End If
        ' For Vchtype 13, 2 or 4 this chain handles record types 18, 16, 21 and 17. Record types 3
        ' and 5 are kept out so those cases reach the later branches. Because of the ElseIf,
        ' Vchtype 13 with record type 3 or 5 goes to the Vchtype 5/31/13 branch instead. Example:
        ' Vchtype 13 with RectypeID 5 first builds a query in the record type 5 block above. The
        ' sale-order branch below then replaces it when SaleOrderPartyList is 0, 1 or 2.
        If (Vchtype = 13 Or Vchtype = 2 Or Vchtype = 4) And RectypeID <> 3 And RectypeID <> 5 Then
            If RectypeID = 18 Or RectypeID = 16 Then
                cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno"
                ' tmpItemSrNo comes from the method=1 row with the same Refcode rather than from
                ' the grouped row, which is why ItemSrno is left out of GROUP BY. A scalar
                ' subquery may return at most one row, so this needs a single method=1 entry per
                ' Refcode.
                cri = cri & ",(select ItemSrNo from vchitemRef as q where   method = 1 and q.refcode = vchitemRef.Refcode) as tmpItemSrNo"
                cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                cri = cri & ",Para1,Para2,Para3,Para4,Para5 from vchitemRef where method=1 and   vchcode <> " & Vchcode & " "
                cri = cri & " and partycode = " & PartyCode & "  and ItemCode =  " & Master_Code & " "
                cri = cri & " and Refcode not in (" & strv24 & ") and  rectype = " & RectypeID & " "
                ' This query also filters on the exact PartyCode and on AdjRecType =
                ' RectypeAdjustID.
                cri = cri & " and  AdjRecType = " & RectypeAdjustID & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1"
                cri = cri & ",Para2,Para3,Para4,Para5,Refcode ) as v "
            ElseIf RectypeID = 21 Or RectypeID = 17 Then

                ' PurchOrderPartyList sets the party rule. With 0 there is no party condition.
                ' With 1 only parties in PartyCode's parent group are kept. With 2 only parties
                ' whose master1 v38 equals PartyCode's are kept. Results are sorted by refno, and
                ' any other setting value leaves cri unchanged.
                If GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.PurchOrderPartyList = 0 Then
                    ' itemcode in the result comes from the vchitemRef row that TOP 1 returns for
                    ' the Refcode, so ItemCode drops out of GROUP BY. The WHERE clause still
                    ' limits rows to Master_Code.
                    cri = "select * from (SELECT Refcode,t1,DueDate,Refno,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode,Srno,ItemSrno as tmpItemSrNo"
                    cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                    cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                    cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                    cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                    cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and  vchcode <> " & Vchcode & " "
                    cri = cri & " and itemcode=" & Master_Code & " and Refcode not in (" & strv24 & ") "
                    cri = cri & " and rectype = " & RectypeID & "  group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode"
                    cri = cri & " ,Refno,t1,DueDate,ItemSrno ) as v  order by refno"
                ElseIf GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.PurchOrderPartyList = 1 Then
                    cri = "select * from (SELECT Refcode,t1,DueDate,Refno,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode,Srno,ItemSrno as tmpItemSrNo"
                    cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                    cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                    cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                    cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                    cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and  vchcode <> " & Vchcode & " "
                    cri = cri & " and itemcode =" & Master_Code & " and partycode  in (select code from master1 as m "
                    cri = cri & " where   m.mastertype=2 and m.parentgrp = " & C_MS.MasterCode2ParGrpCode(PartyCode) & ")   "
                    cri = cri & " and Refcode not in (" & strv24 & ") and rectype = " & RectypeID & " "
                    cri = cri & " group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno ) as v "
                    cri = cri & "  order by refno"
                ElseIf GlobalConstant.ConfInventoryVij.udtInvPurchaseOrderDet.PurchOrderPartyList = 2 Then
                    cri = "select * from (SELECT Refcode,t1,DueDate,Refno"
                    cri = cri & " ,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode"
                    cri = cri & " ,Srno,ItemSrno as tmpItemSrNo"
                    cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                    cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                    cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                    cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                    cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and  vchcode <> " & Vchcode & " "
                    cri = cri & " and itemcode =" & Master_Code & " and partycode  in (select code from master1 as m where   "
                    ' The nested lookup reads v38 from PartyCode's master1 row. Because it is
                    ' compared with =, it must return a single value.
                    cri = cri & " m.mastertype=2 and m.v38 =(select v38 from master1 as m where   m.code=" & PartyCode & "))    "
                    cri = cri & " and Refcode not in (" & strv24 & ") and rectype = " & RectypeID & ""
                    cri = cri & "  group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno ) as v  order by refno"
                End If
            End If
        ElseIf Vchtype = 5 Or Vchtype = 31 Or Vchtype = 13 Then
            If RectypeID = 3 Then
                cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and  vchcode <> " & Vchcode & " "
                cri = cri & "   and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") and  rectype = " & RectypeID & ""
                cri = cri & "  group by Refno,ItemCode,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,t1,DueDate,ItemSrno ) as v "

            ElseIf RectypeID = 5 Or RectypeID = 2 Then
                ' With SaleOrderPartyList 0 no party condition is added. A value outside 0 to 2
                ' builds nothing in this branch and leaves cri as it was.
                If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 0 Then
                    cri = "select * from (SELECT Refcode,t1,DueDate,Refno,"
                    cri = cri & " (select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode,Srno,ItemSrno as tmpItemSrNo"
                    cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                    cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                    cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                    cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                    cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and  vchcode <> " & Vchcode & " "
                    cri = cri & " and itemcode=" & Master_Code & " and Refcode not in (" & strv24 & ") and rectype = " & RectypeID & " "
                    cri = cri & "  group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno ) as v  order by refno"
                ElseIf GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 1 Then
                    cri = "select * from (SELECT Refcode,t1,DueDate,Refno,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode,Srno,ItemSrno as tmpItemSrNo"
                    cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                    cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                    cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                    cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                    cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where method=1 and   vchcode <> " & Vchcode & " "
                    cri = cri & " and itemcode =" & Master_Code & "     and Refcode not in (" & strv24 & ") and rectype = " & RectypeID & ""
                    cri = cri & "  group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno ) as v  order by refno"
                ElseIf GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 2 Then
                    cri = "select * from (SELECT Refcode,t1,DueDate,Refno,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode"
                    cri = cri & " ,Srno,ItemSrno as tmpItemSrNo"
                    cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                    cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                    cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                    cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                    cri = cri & ",Para1,Para2,Para3,Para4,Para5 from vchitemRef where  method=1 and  vchcode <> " & Vchcode & " "
                    cri = cri & " and itemcode =" & Master_Code & "     and Refcode not in (" & strv24 & ") and rectype = " & RectypeID & ""
                    cri = cri & "  group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno ) as v  order by refno"
                End If
            End If
        ElseIf Vchtype = 12 Or Vchtype = 9 Or Vchtype = 11 Then
            If RectypeID = 3 Or RectypeID = 1 Then
                cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where method=1 and   vchcode <> " & Vchcode & ""
                cri = cri & "   and partycode = " & PartyCode & "  and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ")"
                cri = cri & "  and  rectype = " & RectypeID & " group by Refno,ItemCode,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,t1,DueDate,ItemSrno ) as v"
                cri = cri & "  "
            ElseIf RectypeID = 5 Or RectypeID = 2 Then
                If GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 0 Then
                    cri = "select * from (SELECT Refcode,t1,DueDate,Refno,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode"
                    cri = cri & " ,Srno,ItemSrno as tmpItemSrNo"
                    cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                    cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                    cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                    cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                    cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and  vchcode <> " & Vchcode & " "
                    cri = cri & " and itemcode=" & Master_Code & " and Refcode not in (" & strv24 & ") and rectype = " & RectypeID & " "
                    cri = cri & "  group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno ) as v  order by refno"
                ElseIf GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 1 Then
                    cri = "select * from (SELECT Refcode,t1,DueDate,Refno,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode"
                    cri = cri & " ,Srno,ItemSrno as tmpItemSrNo"
                    cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                    cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                    cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                    cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                    cri = cri & ",Para1,Para2,Para3,Para4,Para5   from vchitemRef where method=1 and   vchcode <> " & Vchcode & " "
                    cri = cri & " and itemcode =" & Master_Code & " and partycode  in (select code from master1 as m where   m.mastertype=2 "
                    cri = cri & " and m.parentgrp = " & C_MS.MasterCode2ParGrpCode(PartyCode) & ")    and Refcode not in (" & strv24 & ") "
                    cri = cri & " and rectype = " & RectypeID & " group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno ) as v  order by refno"
                ElseIf GlobalConstant.ConfInventoryVij.udtInvSaleOrderDet.SaleOrderPartyList = 2 Then
                    cri = "select * from (SELECT Refcode,t1,DueDate,Refno,(select top 1 itemcode from vchitemref as v where   v.refcode=vchitemRef.refcode) as itemcode"
                    cri = cri & " ,Srno,ItemSrno as tmpItemSrNo"
                    cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                    cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                    cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                    cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                    cri = cri & ",Para1,Para2,Para3,Para4,Para5   from vchitemRef where method=1 and   vchcode <> " & Vchcode & " "
                    cri = cri & " and itemcode =" & Master_Code & " and partycode  in (select code from master1 as m where  "
                    cri = cri & "  m.mastertype=2 and m.v38 =(select v38 from master1 as m where   m.code=" & PartyCode & "))   "
                    cri = cri & "  and Refcode not in (" & strv24 & ") and rectype = " & RectypeID & " "
                    cri = cri & " group by Srno,Para1,Para2,Para3,Para4,Para5,Refcode,Refno,t1,DueDate,ItemSrno ) as v  order by refno"
                End If
            End If
        End If

        ' PickIssueReceive overrides whatever was chosen so far and ignores RectypeID. With 6 on
        ' Vchtype 4 it lists record type 6, and with 7 on Vchtype 11 it lists record type 7. Both
        ' accept entries of Vchtype 4 or 11.
        If Vchtype = 4 And PickIssueReceive = 6 Then

            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5   from vchitemRef where  method=1 and  vchcode <> " & Vchcode & " "
            cri = cri & " and ( Vchtype = " & 4 & " Or Vchtype = " & 11 & ") and ItemCode =  " & Master_Code & " "
            cri = cri & " and Refcode not in (" & strv24 & ") and rectype = " & 6 & "  "
            cri = cri & " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
        End If
        If Vchtype = 11 And PickIssueReceive = 7 Then

            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5   from vchitemRef where  method=1 and  vchcode <> " & Vchcode & " "
            cri = cri & " and ( Vchtype = " & 4 & " Or Vchtype = " & 11 & ") and ItemCode =  " & Master_Code & " "
            cri = cri & " and Refcode not in (" & strv24 & ") and rectype = " & 7 & "  "
            cri = cri & " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
        End If
        ' This chain is keyed on record types 3 and 41 for Vchtype 4, 2, 11 and 5. Vchtype 4 or 2
        ' with record type 3 lists rectype 3 entries of Vchtype 4 or 2, replacing any earlier
        ' choice.
        If (Vchtype = 4 Or Vchtype = 2) And RectypeID = 3 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and  vchcode <> " & Vchcode & ""
            cri = cri & "  and ( Vchtype = " & 4 & " Or Vchtype = " & 2 & ") and ItemCode =  " & Master_Code & " "
            cri = cri & " and Refcode not in (" & strv24 & ") and rectype = 3  "
            cri = cri & " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "

        ElseIf Vchtype = 11 And RectypeID = 3 Then
            ' Vchtype 11 with record type 3 jumps to dd, which sits right after this chain. No
            ' branch here changes cri, so the query built in the Vchtype 12/9/11 block above, or a
            ' PickIssueReceive override, is kept.
            GoTo dd
        ElseIf Vchtype = 11 And RectypeID = 41 Then
            ' Record type 41 entries for process ProcessCode with t3 not '1': Vchtype 11 takes v6
            ' = 2 and Vchtype 4 takes v6 = 1. These two queries do not select ItemSrno. They also
            ' filter tmq > 0 in SQL, so references with nothing left never reach the loop.
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where method=1 and  v4 = " & ProcessCode & " "
            cri = cri & " and t3<>'1' and v6=2  and  vchcode <> " & Vchcode & "  and ItemCode =  " & Master_Code & " "
            cri = cri & " and Refcode not in (" & strv24 & ") and rectype = " & RectypeID & " "
            ' Filtering on the alias tmq works only at this outer level, because an inner query
            ' cannot use its own select-list alias in its WHERE clause.
            cri = cri & " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode ) as v  where   tmq>0   "
        ElseIf Vchtype = 4 And RectypeID = 41 Then
            cri = "select * from ( SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq"
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and v4 = " & ProcessCode & " "
            cri = cri & " and t3<>'1' and v6=1  and  vchcode <> " & Vchcode & "  and ItemCode =  " & Master_Code & " "
            cri = cri & " and Refcode not in (" & strv24 & ") and rectype = " & 41 & "  "
            cri = cri & " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode  ) as v  where   tmq>0"

        ElseIf Vchtype = 5 And RectypeID = 41 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and v4 = " & ProcessCode & " "
            cri = cri & " and t3='1' and vchcode <> " & Vchcode & "  and ItemCode =  " & Master_Code & " "
            cri = cri & " and Refcode not in (" & strv24 & ") and rectype = " & RectypeID & "  "
            cri = cri & " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
        ElseIf Vchtype = 5 And RectypeID <> 3 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5 from vchitemRef where method=1 and   PartyCode = " & PartyCode & " "
            cri = cri & " and MCCode = " & MCCode & " and vchcode <> " & Vchcode & "  and ItemCode =  " & Master_Code & " "
            cri = cri & " and Refcode not in (" & strv24 & ") and rectype = " & RectypeID & "  "
            cri = cri & " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
        End If
' Label dd: the Vchtype 11 with record type 3 case resumes here. Every block below still runs on
' each call and can replace cri again.
dd:
        ' Vchtype 6: record type 39 filters on PartyCode, while record type 41 compares MCCode
        ' with PartyCode.
        If Vchtype = 6 And RectypeID = 39 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5 from vchitemRef where  method=1 and PartyCode = " & PartyCode & " "
            cri = cri & " and   vchcode <> " & Vchcode & " and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") "
            cri = cri & " and rectype = " & 39 & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3"
            cri = cri & " ,Para4,Para5,Refcode,ItemSrno ) as v "
        ElseIf Vchtype = 6 And RectypeID = 41 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            ' The MCCode column is compared with the form's PartyCode, not with its MCCode field.
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and MCCode = " & PartyCode & " "
            cri = cri & " and   vchcode <> " & Vchcode & " and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") "
            cri = cri & " and rectype = " & 41 & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5"
            cri = cri & " ,Refcode,ItemSrno ) as v "
        End If

        ' Vchtype 8 and 35 cases. For record type 41 on Vchtype 8, AdjustmentConsumedItem chooses
        ' v6 = 2 when True and v6 = 1 when False, within process ProcessCode and t3 not '1'.
        If Vchtype = 8 And RectypeID = 41 Then
            If AdjustmentConsumedItem Then
                cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                cri = cri & ",Para1,Para2,Para3,Para4,Para5   from vchitemRef where method=1 and  v4 = " & ProcessCode & " "
                cri = cri & " and t3<>'1' and v6=2 and   vchcode <> " & Vchcode & "  and ItemCode =  " & Master_Code & " "
                cri = cri & " and Refcode not in (" & strv24 & ") and rectype = " & 41 & "  "
                cri = cri & " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
            Else
                cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                cri = cri & ",Para1,Para2,Para3,Para4,Para5   from vchitemRef where method=1 and  v4 = " & ProcessCode & " "
                cri = cri & " and t3<>'1' and v6=1 and   vchcode <> " & Vchcode & "  and ItemCode =  " & Master_Code & " "
                cri = cri & " and Refcode not in (" & strv24 & ") and rectype = " & 41 & "  "
                cri = cri & " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
            End If
        ElseIf Vchtype = 8 And RectypeID = 50 Then
            If AdjustmentConsumedItem Then
                cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and v4 = " & ProcessCode & " "
                cri = cri & " and t3<>'1' and   vchcode <> " & Vchcode & "  and ItemCode =  " & Master_Code & " "
                cri = cri & " and Refcode not in (" & strv24 & ") and AdjRecType = " & 50 & "  "
                cri = cri & " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
            Else
                cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                cri = cri & ",Para1,Para2,Para3,Para4,Para5   from vchitemRef where method=1 and  v4 = " & ProcessCode & ""
                cri = cri & "  and t3<>'1' and   vchcode <> " & Vchcode & "  and ItemCode =  " & Master_Code & " "
                cri = cri & " and Refcode not in (" & strv24 & ") and AdjRecType = " & 50 & "  "
                cri = cri & " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
            End If
        ElseIf Vchtype = 35 And RectypeID = 50 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where method=1 and  v4 = " & ProcessCode & " "
            cri = cri & " and t3<>'1' and   vchcode <> " & Vchcode & "  and ItemCode =  " & Master_Code & " "
            cri = cri & " and Refcode not in (" & strv24 & ") and AdjRecType = " & 50 & "  "
            cri = cri & " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
        Else
            If Vchtype = 8 Then
                If AdjustmentConsumedItem Then
                    cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                    cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                    cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                    cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
                    cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                    cri = cri & ",Para1,Para2,Para3,Para4,Para5 from vchitemRef where method=1 and  MCCode = " & PartyCode & " "
                    cri = cri & " and   vchcode <> " & Vchcode & "  and ItemCode =  " & Master_Code & " and v6=2 "
                    cri = cri & " and Refcode not in (" & strv24 & ") and rectype = " & 39 & " "
                    cri = cri & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
                Else
                    cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
                    cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
                    cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
                    cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq"
                    cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
                    cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where method=1 and  MCCode = " & PartyCode & " "
                    cri = cri & " and   vchcode <> " & Vchcode & "  and ItemCode =  " & Master_Code & " and v6=1 and "
                    cri = cri & " Refcode not in (" & strv24 & ") and rectype = " & 39 & " "
                    cri = cri & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
                End If
            End If
        End If
        ' Vchtype 9 with record type 12 filters on PartyCode and ProcessCode, with t3 not '1'.
        If Vchtype = 9 And RectypeID = 12 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where method=1 and  PartyCode = " & PartyCode & ""
            cri = cri & "  and t3<>'1' and v4=" & ProcessCode & " and   vchcode <> " & Vchcode & "  and ItemCode =  " & Master_Code & ""
            cri = cri & "  and Refcode not in (" & strv24 & ") and rectype = " & 12 & " "
            cri = cri & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
        End If
        ' Vchtype 2 with record type 29 accepts entries of rectype 29 or 59 for PartyCode. The
        ' parentheses keep that OR from bypassing the other conditions.
        If Vchtype = 2 And RectypeID = 29 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where method=1 and  PartyCode = " & PartyCode & ""
            cri = cri & "   and   vchcode <> " & Vchcode & "  and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") "
            cri = cri & " and (rectype = " & 29 & " or rectype = " & 59 & ") "
            cri = cri & " group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
        End If
        ' RectypeID 54 lists rectype 3 entries for the item, for any voucher type, and replaces
        ' any earlier choice.
        If RectypeID = 54 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and  method <> 3 and  "
            cri = cri & "  vchcode <> " & Vchcode & "  and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") "
            cri = cri & " and rectype = " & 3 & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4"
            cri = cri & " ,Para5,Refcode,ItemSrno ) as v "
        End If
        ' Vchtype 11 or 4 with record type 50 matches AdjRecType 50 for ProcessCode, like the
        ' Vchtype 8 and 35 cases.
        If (Vchtype = 11 Or Vchtype = 4) And RectypeID = 50 Then

            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where method=1 and  v4 = " & ProcessCode & " "
            cri = cri & " and t3<>'1' and   vchcode <> " & Vchcode & "  and ItemCode =  " & Master_Code & ""
            cri = cri & "  and Refcode not in (" & strv24 & ") and AdjRecType = " & 50 & ""
            cri = cri & "   group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,ItemSrno ) as v "
        End If
        ' Vchtype 42 with record type 3 filters on AdjRecType = 3 rather than rectype. It
        ' overrides every block before it.
        If RectypeID = 3 And Vchtype = 42 Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5  from vchitemRef where  method=1 and  vchcode <> " & Vchcode & ""
            cri = cri & "   and  ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") "
            cri = cri & " and  AdjRecType = " & RectypeID & " group by Refno,ItemCode,Srno,Para1,Para2,Para3,Para4,Para5,Refcode,t1,DueDate,ItemSrno"
            cri = cri & "  ) as v "
        End If
        ' This case is keyed on RectypeAdjustID 44, not on RectypeID. Srno, ItemSrno and DueDate
        ' come from the method=1 row of each Refcode through scalar subqueries, each needing
        ' exactly one such row. GROUP BY therefore lists only Refno, ItemCode, the parameters,
        ' Refcode and t1.
        If RectypeAdjustID = 44 And Vchtype = 41 Then
            cri = "select * from (SELECT Refcode,t1,(select  Srno from vchitemRef as v where method = 1 and v.refcode = vchitemRef.refcode) as Srno"
            cri = cri & ",(select  ItemSrno from vchitemRef as v where method = 1 and v.refcode = vchitemRef.refcode) as tmpItemSrNo"
            cri = cri & ",(select  DueDate from vchitemRef as v where method = 1 and v.refcode = vchitemRef.refcode) as DueDate,Refno,ItemCode"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5 from vchitemRef where  method=1 and  vchcode <> " & Vchcode & "  "
            cri = cri & " and  ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") and  "
            cri = cri & " AdjRecType = " & 44 & " group by Refno,ItemCode,Para1,Para2,Para3,Para4,Para5,Refcode,t1"
            cri = cri & "  ) as v "
        End If


        ' Fallback when no block assigned cri. Visual Basic's string = treats an unassigned
        ' (Nothing) string as equal to an empty one, so this test catches both. It also covers
        ' party-list settings outside the handled values. The query lists method=1 entries of
        ' rectype RectypeID for the item, with no party or voucher-type condition.
        If cri = "" Then
            cri = "select * from (SELECT Refcode,t1,DueDate,Refno,ItemCode,Srno,ItemSrno as tmpItemSrNo"
            cri = cri & ", (select sum(MainQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tmq"
            cri = cri & ", (select sum(AltQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as taq"
            cri = cri & ", (select sum(SubQty) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as tsq "
            cri = cri & ", (select sum(Amount) from vchitemRef as v  where v.RefCode=vchitemRef.RefCode) as ParAmt "
            cri = cri & ",Para1,Para2,Para3,Para4,Para5 from vchitemRef where  method=1 and  vchcode <> " & Vchcode & "    "
            cri = cri & " and ItemCode =  " & Master_Code & " and Refcode not in (" & strv24 & ") "
            cri = cri & " and  rectype = " & RectypeID & "  group by ItemCode,t1,DueDate,Refno,Srno,Para1,Para2,Para3"
            cri = cri & " ,Para4,Para5,Refcode,ItemSrno ) as v "
        End If

        Dim intCount As Integer
        Dim i As Integer

        ' Counters and parameter holders start empty. PCode1 to PCode5 are set again for every
        ' record that is shown.
        intCount = 0
        i = 0
        Bal_qty = ""
        PCode1 = "" : PCode2 = "" : PCode3 = "" : PCode4 = "" : PCode5 = ""

        ' The SQL runs through the shared C_EQ executor, and the recordset it returns is assigned
        ' to RsP.
        Dim EQ As ExecuteQuery = C_EQ
        Dim cnt As Integer

        cnt = 1
        RsP = EQ.RunSqlQueryReturn(cri, cnt)
        ' Items are cleared again just before filling, so the list holds only this query's rows.
        List_obj.Items.Clear()
        ' One record per grouped reference row. An empty result skips the loop, which leaves the
        ' list empty and the result False.
        While Not RsP.EOF
            ' Cells 0 to 10 are reset for each record. That covers every cell the widest layout
            ' writes, so no value from the previous record carries over; slots 11 to 20 are never
            ' written.
            ItemListRow(0) = ""
            ItemListRow(1) = ""

            ItemListRow(2) = ""
            ItemListRow(3) = ""
            ItemListRow(4) = ""
            ItemListRow(5) = ""
            ItemListRow(6) = ""
            ItemListRow(7) = ""
            ItemListRow(8) = ""
            ItemListRow(9) = ""
            ItemListRow(10) = ""
            ' Only references whose summed main quantity is above zero become list items. Example:
            ' tmq 6 is shown, while tmq 0 or -2 is skipped, though that record still sets the True
            ' result. CDbl needs tmq to be numeric here.
            If CDbl(RsP.Fields("tmq").Value) > 0 Then
                do_ListColCount = 0
                ' All five parameter values are looked up through C_MS.MasterParameterCode2Name
                ' whatever NumberofParameter is, because the Tag below carries all five.
                PCode1 = C_MS.MasterParameterCode2Name(RsP.Fields("Para1").Value)
                PCode2 = C_MS.MasterParameterCode2Name(RsP.Fields("Para2").Value)
                PCode3 = C_MS.MasterParameterCode2Name(RsP.Fields("Para3").Value)
                PCode4 = C_MS.MasterParameterCode2Name(RsP.Fields("Para4").Value)
                PCode5 = C_MS.MasterParameterCode2Name(RsP.Fields("Para5").Value)
                ' Cells are written in the header's order, and do_ListColCount advances after each
                ' one. Example: with tracking shown and three parameters, t1 goes to cell 0, refno
                ' to 1, the item name to 2, parameters to 3 to 5 and quantities to 6 to 8.
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo Then
                    ItemListRow(do_ListColCount) = RsP.Fields("t1").Value
                    do_ListColCount = do_ListColCount + 1
                End If
                ItemListRow(do_ListColCount) = RsP.Fields("refno").Value
                do_ListColCount = do_ListColCount + 1
                ' The item cell holds the value C_MS.MasterCode2Name returns for the record's
                ' ItemCode, not the raw code.
                ItemListRow(do_ListColCount) = C_MS.MasterCode2Name(RsP.Fields("ItemCode").Value)
                do_ListColCount = do_ListColCount + 1

                ' These branches repeat the header's parameter branches so each parameter cell
                ' lands under its own Para column.
                If GlobalConstant.ConfInventoryVij.ParameterDetails Then
                    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 1 Then
                        ItemListRow(do_ListColCount) = PCode1
                        do_ListColCount = do_ListColCount + 1
                    ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 2 Then
                        ItemListRow(do_ListColCount) = PCode1
                        do_ListColCount = do_ListColCount + 1
                        ItemListRow(do_ListColCount) = PCode2
                        do_ListColCount = do_ListColCount + 1
                    ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 3 Then
                        ItemListRow(do_ListColCount) = PCode1
                        do_ListColCount = do_ListColCount + 1
                        ItemListRow(do_ListColCount) = PCode2
                        do_ListColCount = do_ListColCount + 1
                        ItemListRow(do_ListColCount) = PCode3
                        do_ListColCount = do_ListColCount + 1
                    ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 4 Then
                        ItemListRow(do_ListColCount) = PCode1
                        do_ListColCount = do_ListColCount + 1
                        ItemListRow(do_ListColCount) = PCode2
                        do_ListColCount = do_ListColCount + 1
                        ItemListRow(do_ListColCount) = PCode3
                        do_ListColCount = do_ListColCount + 1
                        ItemListRow(do_ListColCount) = PCode4
                        do_ListColCount = do_ListColCount + 1
                    ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = 5 Then
                        ItemListRow(do_ListColCount) = PCode1
                        do_ListColCount = do_ListColCount + 1
                        ItemListRow(do_ListColCount) = PCode2
                        do_ListColCount = do_ListColCount + 1
                        ItemListRow(do_ListColCount) = PCode3
                        do_ListColCount = do_ListColCount + 1
                        ItemListRow(do_ListColCount) = PCode4
                        do_ListColCount = do_ListColCount + 1
                        ItemListRow(do_ListColCount) = PCode5
                        do_ListColCount = do_ListColCount + 1
                    End If
                End If

                ' Quantities are shown without their sign: a negative sum is multiplied by -1
                ' before KPCurrencyFormat is called with argument 2. Example: taq -3 is passed as
                ' 3. The Tag below keeps the signed sums.
                If RsP.Fields("tmq").Value < 0 Then
                    ItemListRow(do_ListColCount) = KPCurrencyFormat(RsP.Fields("tmq").Value * -1, 2)
                    do_ListColCount = do_ListColCount + 1
                Else
                    ItemListRow(do_ListColCount) = KPCurrencyFormat(RsP.Fields("tmq").Value, 2)
                    do_ListColCount = do_ListColCount + 1
                End If
                If RsP.Fields("taq").Value < 0 Then
                    ItemListRow(do_ListColCount) = KPCurrencyFormat(RsP.Fields("taq").Value * -1, 2)
                    do_ListColCount = do_ListColCount + 1
                Else
                    ItemListRow(do_ListColCount) = KPCurrencyFormat(RsP.Fields("taq").Value, 2)
                    do_ListColCount = do_ListColCount + 1
                End If
                If RsP.Fields("tsq").Value < 0 Then
                    ItemListRow(do_ListColCount) = KPCurrencyFormat(RsP.Fields("tsq").Value * -1, 2)
                    do_ListColCount = do_ListColCount + 1
                Else
                    ItemListRow(do_ListColCount) = KPCurrencyFormat(RsP.Fields("tsq").Value, 2)
                    do_ListColCount = do_ListColCount + 1
                End If
                ' The ListViewItem is built from the whole array: element 0 is the item text and
                ' the rest become subitems. The empty slots past the last written cell become
                ' blank subitems beyond the visible columns.
                oItem = New ListViewItem(ItemListRow)
                ' Tag packs the record as semicolon-separated fields in a fixed order, ending with
                ' a trailing semicolon. The order is refno, ItemCode, the five parameter values,
                ' tmq, taq, tsq, refcode, srno, ItemGridSrno + 1, then DueDate. Any code that
                ' splits this Tag depends on the positions, so new fields belong at the end.
                oItem.Tag = RsP.Fields("refno").Value & ";" & RsP.Fields("ItemCode").Value & ";" & PCode1 & ";" & PCode2 & ";" & PCode3 & ";" & PCode4 & ";" & PCode5 &
                            ";" & RsP.Fields("tmq").Value & ";" & RsP.Fields("taq").Value & ";" & RsP.Fields("tsq").Value & ";" & RsP.Fields("refcode").Value &
                            ";" & RsP.Fields("srno").Value & ";" & ItemGridSrno + 1 & ";" & RsP.Fields("DueDate").Value & ";"

                List_obj.Items.Add(oItem)
            End If
            ' intCount and i count every record read, whether shown or not. LoadMIRECRef becomes
            ' True on the first record, so the result reports a non-empty query, not a non-empty
            ' list.
            intCount = intCount + 1
            i = i + 1
            LoadMIRECRef = True
            RsP.MoveNext()
        End While

    End Function
End Class
