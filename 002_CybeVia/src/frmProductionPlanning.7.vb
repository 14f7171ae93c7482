' Fills the production-planning grid with one row per item and parameter set from
' paramcriticallevel, comparing stock against a chosen critical level. For each row it can add
' pending quantities from three voucher types in VchItemRef, then sums stock balances over the
' selected MCs. It derives effective stock and the shortfall from these figures. All settings come
' from the ReportFilters array, and from the comma lists TempSelectedItem and TempSelectedMC when
' the filters say "SELECTED", so these must be set before loading. SqlTextLiteral quotes the
' parameter text that goes into every per-row query.
Imports GALRAZO.MasterService
Imports GALRAZO.ExecuteQuery
Partial Public Class frmProductionPlanning
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads ReportFilters by index: 0–2 item filter, 3–5 MC filter, 6 report date as dd-MM-yyyy, 7
    ''' per-MC rows ("Y"), 8 show every row ("Y"), 9 include pending orders ("Y"), 10 which level to
    ''' use. Grid rows are overwritten in place, counted by k.
    ''' </summary>
    Private Sub loadMakeToStockParameterWise()
        Dim MySql As String
        ' The derived table v exposes the looked-up names as plain columns, so the filters and the
        ' final order by can use iname, MCCode and the rest; "srno <> -1" drops rows with srno -1
        ' and gives every later filter an "and" to follow.
        MySql = " select * from (select srno,itemcode,(select name from master1 where code=paramcriticallevel.itemcode) as iname,"
        MySql = MySql & "MCCode,(select name from master1 where code=paramcriticallevel.MCCode) as MCname,"
        MySql = MySql & "(select parentgrp from master1 where code=paramcriticallevel.itemcode) as PGCode,"
        MySql = MySql & "(select V37 from master1 where code=paramcriticallevel.itemcode) as PCode,"
        MySql = MySql & "param1,param2,param3,param4,param5,minlevel,reorderlevel,maxlevel from paramcriticallevel ) as v  where srno <> -1 "
        ' ONE matches the single item code found from the name in ReportFilters(2) (master type
        ' 6). GROUP appends -1 to the getItemGrp list so the IN list is never empty: a result of
        ' "" gives "(-1)". Any other value adds no item filter.
        If ReportFilters(0) = "ONE" Then
            MySql = MySql & " and itemcode = " & C_MS.MasterName2Code(ReportFilters(2), 6) & " "
        ElseIf ReportFilters(0) = "GROUP" Then
            MySql = MySql & " and itemcode in  (select code from master1 where parentgrp in (" & getItemGrp(ReportFilters(1)) & "-1))"
        ElseIf ReportFilters(0) = "SELECTED" Then
            MySql = MySql & " and itemcode in (" & TempSelectedItem & ") "
        ElseIf ReportFilters(0) = "CATEGORY" Then
            MySql = MySql & " and itemcode in (select mastercode from mastercategory where  catecode = " & C_MS.MasterName2Code(ReportFilters(2), 121) & ")"
        End If
        ' The MC filter mirrors the item filter with master type 11 and the name in
        ' ReportFilters(5), but has no CATEGORY choice; unknown values leave all MCs in.
        If ReportFilters(3) = "ONE" Then
            MySql = MySql & " and MCCode = " & C_MS.MasterName2Code(ReportFilters(5), 11) & " "
        ElseIf ReportFilters(3) = "GROUP" Then
            MySql = MySql & " and MCCode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
        ElseIf ReportFilters(3) = "SELECTED" Then
            MySql = MySql & " and MCCode in (" & TempSelectedMC & ") "
        End If
        ' Grid rows come out in item-name order, and rows of the same item follow srno.
        MySql = MySql & "  order by iname,srno "

        Dim rsItem As New ADODB.Recordset
        ' The row count of this recordset sizes the grid below, so it must be read before any rows
        ' are filtered.
        rsItem = C_EQ.RunSqlQueryReturn(MySql)
        C_EQ.RunTmpSqlQueryExecute("delete from tmpMinMaxLevel")
        Dim totBalance As Double
        Dim iCode As Long = -999999999999999
        Dim totPrdQty As Double
        Dim totSaleQty As Double
        Dim totWorkQty As Double
        Dim totStock As Double
        Dim ordLevel As Double


        Dim k As Integer
        k = 0
        ' Rows are sized before filtering. When ReportFilters(8) is not "Y", rows for items
        ' without a shortfall are never written; the rows past k are cut off after the loop.
        KpGridW1.Grid.RowCount = rsItem.RecordCount + 1
        If rsItem.RecordCount > 0 Then
            Do While Not rsItem.EOF
                ' Every total is reset per item row, so no quantity from the previous row carries
                ' over into the next.
                totBalance = 0
                totPrdQty = 0
                totSaleQty = 0
                totStock = 0
                ordLevel = 0
                totWorkQty = 0
                ' Only when ReportFilters(9) is "Y" are the three pending-order queries run;
                ' otherwise the production, work and sale totals stay 0.
                If ReportFilters(9) = "Y" Then
                    Dim PrdStr As String
                    ' Groups this item's voucher-type-31, method-1, rectype-39 lines by refcode;
                    ' mqty is their sum and aqty is the correlated sum of method-2 lines for the
                    ' same item and refcode. The correlated sum is not limited by MC, date or
                    ' parameters. Each refcode adds mqty + aqty, e.g. 100 and 30 add 130.
                    PrdStr = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & rsItem.Fields("itemcode").Value
                    PrdStr = PrdStr & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & rsItem.Fields("itemcode").Value & " and vchtype=31 and Method =1 and rectype=39"
                    ' With ReportFilters(7) = "Y" the query is limited to this row's own MC.
                    ' Otherwise it uses the same MC filter as the main query, and adds none when
                    ' that filter is unset.
                    If ReportFilters(7) = "Y" Then
                        PrdStr = PrdStr & " and MCCode = " & rsItem.Fields("MCCode").Value & " "
                    Else
                        If ReportFilters(3) = "ONE" Then
                            PrdStr = PrdStr & " and MCCode = " & C_MS.MasterName2Code(ReportFilters(5), 11) & " "
                        End If
                        If ReportFilters(3) = "GROUP" Then
                            PrdStr = PrdStr & " and MCCode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
                        End If
                        If ReportFilters(3) = "SELECTED" Then
                            PrdStr = PrdStr & " and MCCode in (" & TempSelectedMC & ") "
                        End If
                    End If
                    ' ParseExact needs the report date exactly as dd-MM-yyyy and throws otherwise.
                    ' The date goes through CStr before getLongDate. The five parameters must
                    ' match this row's values exactly; a null parameter is compared with an empty
                    ' string.
                    PrdStr = PrdStr & " and dated <= " & C_MS.getLongDate(CStr(Date.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  and Para1='" & SqlTextLiteral(rsItem.Fields("param1").Value) & "'  and Para2 ='" & SqlTextLiteral(rsItem.Fields("param2").Value) & "'  and Para3 ='" & SqlTextLiteral(rsItem.Fields("param3").Value) & "'  and Para4 ='" & SqlTextLiteral(rsItem.Fields("param4").Value) & "' and Para5 ='" & SqlTextLiteral(rsItem.Fields("param5").Value) & "' group by refcode"
                    Dim rspr As New ADODB.Recordset
                    rspr = C_EQ.RunSqlQueryReturn(PrdStr)
                    If rspr.RecordCount > 0 Then
                        Do While Not rspr.EOF
                            Dim mqty As Double
                            Dim aqty As Double
                            mqty = 0
                            aqty = 0
                            ' A refcode with no method-2 lines returns a null aqty, and a null in
                            ' either sum counts as 0 rather than failing the addition.
                            If Not IsDBNull(rspr.Fields("mqty").Value) Then
                                mqty = rspr.Fields("mqty").Value
                            End If
                            If Not IsDBNull(rspr.Fields("aqty").Value) Then
                                aqty = rspr.Fields("aqty").Value
                            End If
                            totPrdQty = totPrdQty + mqty + aqty

                            rspr.MoveNext()
                        Loop
                    End If
                    Dim WorkStr As String
                    ' Same grouping and matching as the query above, but for voucher type 30 with
                    ' no rectype condition; the result feeds totWorkQty.
                    WorkStr = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & rsItem.Fields("itemcode").Value
                    WorkStr = WorkStr & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & rsItem.Fields("itemcode").Value & " and vchtype=30 and Method =1 "
                    If ReportFilters(7) = "Y" Then
                        WorkStr = WorkStr & " and MCCode = " & rsItem.Fields("MCCode").Value & " "
                    Else
                        If ReportFilters(3) = "ONE" Then
                            WorkStr = WorkStr & " and MCCode = " & C_MS.MasterName2Code(ReportFilters(5), 11) & " "
                        End If
                        If ReportFilters(3) = "GROUP" Then
                            WorkStr = WorkStr & " and MCCode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
                        End If
                        If ReportFilters(3) = "SELECTED" Then
                            WorkStr = WorkStr & " and MCCode in (" & TempSelectedMC & ") "
                        End If
                    End If
                    WorkStr = WorkStr & " and dated <= " & C_MS.getLongDate(CStr(Date.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  and Para1='" & SqlTextLiteral(rsItem.Fields("param1").Value) & "'  and Para2 ='" & SqlTextLiteral(rsItem.Fields("param2").Value) & "'  and Para3 ='" & SqlTextLiteral(rsItem.Fields("param3").Value) & "'  and Para4 ='" & SqlTextLiteral(rsItem.Fields("param4").Value) & "' and Para5 ='" & SqlTextLiteral(rsItem.Fields("param5").Value) & "' group by refcode"
                    Dim rspw As New ADODB.Recordset
                    rspw = C_EQ.RunSqlQueryReturn(WorkStr)
                    If rspw.RecordCount > 0 Then
                        Do While Not rspw.EOF
                            Dim mqty As Double
                            Dim aqty As Double
                            mqty = 0
                            aqty = 0
                            If Not IsDBNull(rspw.Fields("mqty").Value) Then
                                mqty = rspw.Fields("mqty").Value
                            End If
                            If Not IsDBNull(rspw.Fields("aqty").Value) Then
                                aqty = rspw.Fields("aqty").Value
                            End If
                            totWorkQty = totWorkQty + mqty + aqty
                            rspw.MoveNext()
                        Loop
                    End If



                    Dim PrStr As String
                    ' Same shape again for voucher type 12; this total is subtracted from stock
                    ' later rather than added.
                    PrStr = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & rsItem.Fields("itemcode").Value
                    PrStr = PrStr & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & rsItem.Fields("itemcode").Value & " and vchtype=12 and Method =1  "
                    If ReportFilters(7) = "Y" Then
                        PrStr = PrStr & " and MCCode = " & rsItem.Fields("MCCode").Value & " "
                    Else
                        If ReportFilters(3) = "ONE" Then
                            PrStr = PrStr & " and MCCode = " & C_MS.MasterName2Code(ReportFilters(5), 11) & " "
                        End If
                        If ReportFilters(3) = "GROUP" Then
                            PrStr = PrStr & " and MCCode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
                        End If
                        If ReportFilters(3) = "SELECTED" Then
                            PrStr = PrStr & " and MCCode in (" & TempSelectedMC & ") "
                        End If
                    End If
                    PrStr = PrStr & " and dated <= " & C_MS.getLongDate(CStr(Date.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  and Para1='" & SqlTextLiteral(rsItem.Fields("param1").Value) & "'  and Para2 ='" & SqlTextLiteral(rsItem.Fields("param2").Value) & "'  and Para3 ='" & SqlTextLiteral(rsItem.Fields("param3").Value) & "'  and Para4 ='" & SqlTextLiteral(rsItem.Fields("param4").Value) & "' and Para5 ='" & SqlTextLiteral(rsItem.Fields("param5").Value) & "' group by refcode"
                    Dim rspp As New ADODB.Recordset

                    rspp = C_EQ.RunSqlQueryReturn(PrStr)
                    If rspp.RecordCount > 0 Then
                        Do While Not rspp.EOF
                            Dim mqty As Double
                            Dim aqty As Double
                            mqty = 0
                            aqty = 0
                            If Not IsDBNull(rspp.Fields("mqty").Value) Then
                                mqty = rspp.Fields("mqty").Value
                            End If
                            If Not IsDBNull(rspp.Fields("aqty").Value) Then
                                aqty = rspp.Fields("aqty").Value
                            End If
                            totSaleQty = totSaleQty + mqty + aqty

                            rspp.MoveNext()
                        Loop
                    End If
                End If
                totBalance = 0
                Dim MSt As String
                ' The MC list is rebuilt for every item row. Balances are then read for every MC,
                ' over all its bins (bin 0), so GetParameterStk_Balance runs items × MCs times.
                MSt = " Select code from master1 where mastertype=11 "
                ' The MC list uses the same rules as the pending-order queries. With
                ' ReportFilters(7) not "Y" and no MC filter, every master of type 11 is read and
                ' summed.
                If ReportFilters(7) = "Y" Then
                    MSt = MSt & " and code = " & rsItem.Fields("MCCode").Value & " "
                Else
                    If ReportFilters(3) = "ONE" Then
                        MSt = MSt & " and code = " & C_MS.MasterName2Code(ReportFilters(5), 11) & " "
                    End If
                    If ReportFilters(3) = "GROUP" Then
                        MSt = MSt & " and parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1)"
                    End If
                    If ReportFilters(3) = "SELECTED" Then
                        MSt = MSt & " and code in (" & TempSelectedMC & ") "
                    End If
                End If
                MSt = MSt & " order by name"
                Dim rsMC As New ADODB.Recordset
                rsMC = C_EQ.RunSqlQueryReturn(MSt)
                ' When no MC matches, totBalance stays 0 and the row shows no actual stock.
                If rsMC.RecordCount > 0 Then
                    Do While Not rsMC.EOF
                        Dim strkBal As udtParameterStkBalance
                        ' The balance is taken as of the report date and limited to this row's five
                        ' parameters, in every bin of the MC (stock kept without bins has bin 0). The
                        ' MainStkBalance values of all MCs are added together.
                        strkBal = C_MS.GetParameterStk_Balance(rsItem.Fields("itemcode").Value, rsMC.Fields("Code").Value, 0, CDate(ReportFilters(6)), rsItem.Fields("param1").Value, rsItem.Fields("param2").Value, rsItem.Fields("param3").Value, rsItem.Fields("param4").Value, rsItem.Fields("param5").Value, "", "", 0, "")
                        totBalance = totBalance + strkBal.MainStkBalance
                        rsMC.MoveNext()
                    Loop
                End If
                ' ReportFilters(10) picks the level column; any value other than Minimum, Reorder
                ' or Maximum leaves ordLevel at 0, so the shortfall becomes minus the effective
                ' stock.
                If ReportFilters(10) = "Minimum" Then
                    ordLevel = rsItem.Fields("minlevel").Value
                End If
                If ReportFilters(10) = "Reorder" Then
                    ordLevel = rsItem.Fields("ReorderLevel").Value
                End If
                If ReportFilters(10) = "Maximum" Then
                    ordLevel = rsItem.Fields("maxlevel").Value
                End If
                ' A hidden pending column zeroes its total even when it was queried, so effective
                ' stock only counts the quantities the grid shows.
                If KpGridW1.Grid.Columns(GrdTag_PendingProdOrder).Visible = False Then
                    totPrdQty = 0
                End If
                If KpGridW1.Grid.Columns(GrdTag_PendingWorkOrder).Visible = False Then
                    totWorkQty = 0
                End If
                If KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Visible = False Then
                    totSaleQty = 0
                End If
                ' For example, a balance of 50 plus production 20 plus work 10 less sale 30 gives
                ' 50; with a level of 80 the shortfall is 30.
                totStock = totBalance + totPrdQty + totWorkQty - totSaleQty

                ' "Y" writes every row. Otherwise only rows with a positive shortfall are written:
                ' a level of 40 against stock of 50 gives -10 and the row is skipped without
                ' advancing k.
                If ReportFilters(8) = "Y" Then
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Item).Value = rsItem.Fields("iname").Value
                    ' The Param columns show names through MasterParameterCode2Name, while P1–P5
                    ' below keep the raw codes of the same row.
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(rsItem.Fields("param1").Value)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(rsItem.Fields("param2").Value)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(rsItem.Fields("param3").Value)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(rsItem.Fields("param4").Value)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(rsItem.Fields("param5").Value)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Order_CrLevel).Value = KPCurrencyFormat(ordLevel, 2)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ActualStock).Value = KPCurrencyFormat(totBalance, 2)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_PendingProdOrder).Value = KPCurrencyFormat(totPrdQty, 2)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_PendingWorkOrder).Value = KPCurrencyFormat(totWorkQty, 2)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_PendingSaleOrder).Value = KPCurrencyFormat(totSaleQty, 2)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_EffectiveStock).Value = KPCurrencyFormat(totStock, 2)
                    ' The shortfall goes into both Defficiency and General; General is the cell
                    ' that gets focus after loading.
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(ordLevel - totStock, 2)
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_General).Value = KPCurrencyFormat(ordLevel - totStock, 2)
                    ' In per-MC mode the row carries its MC name and code; otherwise MCCode 0
                    ' marks a row whose stock is summed over all the selected MCs.
                    If ReportFilters(7) = "Y" Then
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_MC).Value = rsItem.Fields("MCname").Value
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_MCCode).Value = rsItem.Fields("MCCode").Value
                    Else
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_MCCode).Value = 0
                    End If
                    ' The item, party, parent-group and parameter codes are stored beside the
                    ' display values, so other code can work from a row without looking the names
                    ' up again.
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemCode).Value = rsItem.Fields("itemcode").Value
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_PartyCode).Value = rsItem.Fields("PCode").Value
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_ParentGrpCode).Value = rsItem.Fields("PGCode").Value
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_P1).Value = rsItem.Fields("param1").Value
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_P2).Value = rsItem.Fields("param2").Value
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_P3).Value = rsItem.Fields("param3").Value
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_P4).Value = rsItem.Fields("param4").Value
                    KpGridW1.Grid.Rows(k).Cells(GrdTag_P5).Value = rsItem.Fields("param5").Value
                    k = k + 1
                Else
                    ' Same cell layout as the branch above; the two branches must be kept in step
                    ' when a column is added.
                    If ordLevel - totStock > 0 Then
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Item).Value = rsItem.Fields("iname").Value
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(rsItem.Fields("param1").Value)
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(rsItem.Fields("param2").Value)
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(rsItem.Fields("param3").Value)
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(rsItem.Fields("param4").Value)
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(rsItem.Fields("param5").Value)
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Order_CrLevel).Value = KPCurrencyFormat(ordLevel, 2)
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_ActualStock).Value = KPCurrencyFormat(totBalance, 2)
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_PendingProdOrder).Value = KPCurrencyFormat(totPrdQty, 2)
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_PendingWorkOrder).Value = KPCurrencyFormat(totWorkQty, 2)
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_PendingSaleOrder).Value = KPCurrencyFormat(totSaleQty, 2)
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_EffectiveStock).Value = KPCurrencyFormat(totStock, 2)
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(ordLevel - totStock, 2)
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_General).Value = KPCurrencyFormat(ordLevel - totStock, 2)
                        If ReportFilters(7) = "Y" Then
                            KpGridW1.Grid.Rows(k).Cells(GrdTag_MC).Value = rsItem.Fields("MCname").Value
                            KpGridW1.Grid.Rows(k).Cells(GrdTag_MCCode).Value = rsItem.Fields("MCCode").Value
                        Else
                            KpGridW1.Grid.Rows(k).Cells(GrdTag_MCCode).Value = 0
                        End If
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_ItemCode).Value = rsItem.Fields("itemcode").Value
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_PartyCode).Value = rsItem.Fields("PCode").Value
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_ParentGrpCode).Value = rsItem.Fields("PGCode").Value
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_P1).Value = rsItem.Fields("param1").Value
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_P2).Value = rsItem.Fields("param2").Value
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_P3).Value = rsItem.Fields("param3").Value
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_P4).Value = rsItem.Fields("param4").Value
                        KpGridW1.Grid.Rows(k).Cells(GrdTag_P5).Value = rsItem.Fields("param5").Value
                        k = k + 1
                    End If
                End If
                rsItem.MoveNext()
            Loop
        End If
        ' Cuts the grid back to the k rows actually written, dropping the rows sized from the full
        ' record count.
        KpGridW1.Grid.RowCount = k
        ' Every row header is numbered from 1.
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            ' Header numbers are 1-based, so row index 0 shows "1".
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            ' The column colors are set inside the row loop, so they are applied only when at
            ' least one row exists; repeating them per row gives the same result each time.
            KpGridW1.Grid.Columns(GrdTag_Item).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_MC).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_RefNo).DefaultCellStyle.BackColor = Color.GreenYellow
            KpGridW1.Grid.Columns(GrdTag_VchNo).DefaultCellStyle.BackColor = Color.GreenYellow
            KpGridW1.Grid.Columns(GrdTag_Date).DefaultCellStyle.BackColor = Color.GreenYellow
            KpGridW1.Grid.Columns(GrdTag_Party).DefaultCellStyle.BackColor = Color.GreenYellow
            KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).DefaultCellStyle.BackColor = Color.GreenYellow
            KpGridW1.Grid.Columns(GrdTag_ActualStock).DefaultCellStyle.BackColor = Color.GreenYellow
            KpGridW1.Grid.Columns(GrdTag_PendingProdOrder).DefaultCellStyle.BackColor = Color.GreenYellow
            KpGridW1.Grid.Columns(GrdTag_PendingWorkOrder).DefaultCellStyle.BackColor = Color.GreenYellow
            KpGridW1.Grid.Columns(GrdTag_PendingIndent).DefaultCellStyle.BackColor = Color.GreenYellow
            KpGridW1.Grid.Columns(GrdTag_PendingPurReq).DefaultCellStyle.BackColor = Color.GreenYellow
            KpGridW1.Grid.Columns(GrdTag_PendingPurOrder).DefaultCellStyle.BackColor = Color.GreenYellow
            KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).DefaultCellStyle.BackColor = Color.GreenYellow
            KpGridW1.Grid.Columns(GrdTag_EffectiveStock).DefaultCellStyle.BackColor = Color.GreenYellow
            KpGridW1.Grid.Columns(GrdTag_Defficiency).DefaultCellStyle.BackColor = Color.GreenYellow
        Next
        ' Focus goes to the first row's General cell only when rows exist, since Rows(0) would
        ' fail on an empty grid.
        If KpGridW1.Grid.RowCount > 0 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_General)
            KpGridW1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Turns a field value into text for a quoted SQL literal: Nothing or DBNull gives "", and each
    ''' single quote is doubled, so 5'x becomes 5''x and the quote does not end the literal.
    ''' </summary>
    Private Function SqlTextLiteral(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return CStr(value).Replace("'", "''")
    End Function
End Class
