' Builds the make-to-stock planning grid on frmProductionPlanning, one row per stock item or per
' item-and-machine pair, and compares each item's critical level with its stock plus pending
' orders. Settings come from the shared ReportFilters array: item filter (0–2), machine filter
' (3–5), cut-off date (6), machine-wise switch (7), show-all and pending-order switches (8, 9) and
' the level to use (10). Data comes from master1, ItemCriticalLevel and VchItemRef through C_EQ
' queries, and stock balances come from GlobalConstant.C_MS.GetStk_Balance. Rows are written at a
' separate index Indx that can fall behind the grid's row count, and the grid is cut back to Indx
' at the end. Column visibility set elsewhere decides which pending quantities count.
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports BarcodeLib.Barcode
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports GALRAZO
Partial Public Class frmProductionPlanning
    Inherits Form

    ''' <summary>
    ''' Fills KpGridW1 from scratch on each call, so ReportFilters, TempSelectedItem and
    ''' TempSelectedMC must be set first. ReportFilters(6) must be a dd-MM-yyyy date, because
    ''' Date.ParseExact throws a FormatException on any other text. In machine-wise mode
    ''' (ReportFilters(7) = "Y") each ItemCriticalLevel row for an item becomes a grid row. In
    ''' item-wise mode ("N") each item becomes one row whose level is summed over its machines. Any
    ''' other value of ReportFilters(7) builds no rows, and the grid ends empty.
    ''' </summary>
    Private Sub loadMakeToStockItemWise()
        Dim rsStockItem As ADODB.Recordset
        Dim strSql As String
        ' Per-row quantities. The level (OrdQty or ItemWiseMinQty), the balance, and the pending
        ' production, work and sale totals are combined as effective = balance + production + work
        ' - sale, and deficiency = level - effective.
        Dim ItemWiseMinQty, ItemWisePending, EffectiveStocktoUse, OrdQty, StackatSale, StkatWorkOrder, StkatProdOrder As Double
        Dim Indx As Integer
        Dim StkAtMachine As Double
        Dim rsMC As ADODB.Recordset

        ' Base item query: mastertype 6 rows with b15 = -1. The name, parentgrp and V37 columns
        ' are later copied into the Item, ParentGrpCode and PartyCode cells.
        strSql = "select code ,name,parentgrp,(select m.name from master1 as m where m.code=master1.v4) as uname,V37 from master1 where b15=-1 and mastertype=6 "
        ' ReportFilters(0) picks the item scope. ONE resolves the name in ReportFilters(2) to a
        ' code, GROUP expands the group in ReportFilters(1) through getItemGrp, SELECTED uses the
        ' code list in TempSelectedItem, and CATEGORY keeps items linked in mastercategory to the
        ' category named in ReportFilters(2). Any other value keeps every matching item.
        If ReportFilters(0) = "ONE" Then
            strSql = strSql + " and code = " & GlobalConstant.C_MS.MasterName2Code(ReportFilters(2), 6, 0) & " "
        ElseIf ReportFilters(0) = "GROUP" Then
            ' The literal -1 is added as the last entry of the IN list after getItemGrp's text.
            ' The same pattern is used below with getMCGrp.
            strSql = strSql & " and parentgrp in (" & getItemGrp(ReportFilters(1)) & "-1)"
        ElseIf ReportFilters(0) = "SELECTED" Then
            strSql = strSql & " and code in (" & TempSelectedItem & ") "
        ElseIf ReportFilters(0) = "CATEGORY" Then
            strSql = strSql & " and code in (select mastercode from mastercategory where  catecode = " & GlobalConstant.C_MS.MasterName2Code(ReportFilters(2), 121, 0) & ")"
        End If
        strSql = strSql + "Order by name"

        rsStockItem = New ADODB.Recordset
        ' Every item row drives its own set of nested queries, so a large item list costs many
        ' round trips to the database.
        rsStockItem = C_EQ.RunSqlQueryReturn(strSql, 1)

        ' tmpMinMaxLevel is cleared before the grid is rebuilt.
        C_EQ.RunTmpSqlQueryExecute("delete from tmpMinMaxLevel", 1)
        StkAtMachine = 0
        StackatSale = 0

        ItemWiseMinQty = 0
        ItemWisePending = 0
        OrdQty = 0
        Indx = 0
        ' The grid is emptied before the loop. Rows are then added one at a time and later trimmed
        ' to Indx.
        Me.KpGridW1.Grid.RowCount = 0
        If rsStockItem.RecordCount > 0 Then
            ' All running totals are reset per item, so no pending or stock quantity carries over
            ' from the previous item.
            Do While rsStockItem.EOF = False

                ItemWiseMinQty = 0
                StackatSale = 0
                StkatWorkOrder = 0
                StkatProdOrder = 0
                EffectiveStocktoUse = 0
                ItemWisePending = 0
                StkAtMachine = 0
                ' Critical-level rows for this item, one per machine (mccode), with the machine
                ' name pulled from master1 by a subquery.
                strSql = "select code,mccode,minqty,MaxQty,ReOrdQty, (select Name from master1 where code=ItemCriticalLevel.mccode) as Mname from ItemCriticalLevel  where code=" & rsStockItem.Fields("Code").Value & ""

                ' Machine scope from ReportFilters(3), with the group in (4) and the single name
                ' in (5). It is applied to the critical-level rows here and repeated below for the
                ' item-wise pending and stock queries.
                If ReportFilters(3) = "ONE" Then
                    strSql = strSql + " and mccode = " & GlobalConstant.C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "
                ElseIf ReportFilters(3) = "GROUP" Then
                    strSql = strSql & " and mccode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
                ElseIf ReportFilters(3) = "SELECTED" Then
                    strSql = strSql & " and mccode in (" & TempSelectedMC & ") "
                End If
                rsMC = New ADODB.Recordset
                rsMC = C_EQ.RunSqlQueryReturn(strSql, 1)

                ' When an item has no critical-level rows, machine-wise mode adds nothing for it.
                ' Item-wise mode still adds a row with level 0.
                If rsMC.RecordCount > 0 Then
                    Do While rsMC.EOF = False
                        ' Machine-wise mode: a grid row is reserved before the code knows whether
                        ' it will be filled. Indx only advances when a row is written, so an
                        ' unfilled row is reused by the next pair or removed by the final RowCount
                        ' = Indx.
                        If ReportFilters(7) = "Y" Then
                            Me.KpGridW1.Grid.RowCount = KpGridW1.Grid.RowCount + 1

                            ' The totals are reset again for each machine, so each
                            ' item-and-machine row stands on its own figures.
                            ItemWiseMinQty = 0
                            StackatSale = 0
                            StkatWorkOrder = 0
                            StkatProdOrder = 0
                            EffectiveStocktoUse = 0
                            OrdQty = 0

                            ' ReportFilters(10) picks which column of the critical-level row is
                            ' the target. It must be exactly "Minimum", "Reorder" or "Maximum",
                            ' otherwise OrdQty stays 0.
                            If ReportFilters(10) = "Minimum" Then
                                OrdQty = rsMC.Fields("minqty").Value
                            End If
                            If ReportFilters(10) = "Reorder" Then
                                OrdQty = rsMC.Fields("ReOrdQty").Value
                            End If
                            If ReportFilters(10) = "Maximum" Then
                                OrdQty = rsMC.Fields("MaxQty").Value
                            End If

                            ' In machine-wise mode ReportFilters(8) gates both the pending-order
                            ' totals and whether rows without a shortage are shown. When it is not
                            ' "Y", the three pending totals stay 0 and the effective stock equals
                            ' the stock balance.
                            If ReportFilters(8) = "Y" Then
                                ' Make to Stock Item and Machine Wise with Pending work order 
                                Dim strSql111 As String
                                Dim rs111 As ADODB.Recordset

                                'Production Order
                                strSql111 = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & rsStockItem.Fields("code").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & rsStockItem.Fields("code").Value & " and vchtype=31 and Method =1 and rectype=39"
                                strSql111 = strSql111 & " and MCCode = " & rsMC.Fields("mccode").Value & " "
                                ' The dd-MM-yyyy cut-off is parsed, turned back into a string and
                                ' handed to getLongDate, so only lines dated on or before it
                                ' count.
                                strSql111 = strSql111 & " and dated <= " & GlobalConstant.C_MS.getLongDate(CStr(Date.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  group by refcode"
                                rs111 = New ADODB.Recordset
                                rs111 = C_EQ.RunSqlQueryReturn(strSql111, 1)
                                If rs111.RecordCount > 0 Then
                                    Do While rs111.EOF = False
                                        Dim Mqty As Double = 0
                                        Dim Aqty As Double = 0
                                        ' SQL SUM returns NULL when it has no rows to add, for
                                        ' example a refcode with no Method = 2 lines, so NULL is
                                        ' treated as 0.
                                        If IsDBNull(rs111.Fields("mqty").Value) = False Then
                                            Mqty = rs111.Fields("mqty").Value
                                        End If
                                        If IsDBNull(rs111.Fields("aqty").Value) = False Then
                                            Aqty = rs111.Fields("aqty").Value
                                        End If
                                        ' Both sums are added per refcode. For example, refcodes
                                        ' with (mqty 40, aqty -10) and (mqty 25, aqty NULL) give
                                        ' 30 + 25 = 55.
                                        StkatProdOrder = StkatProdOrder + Mqty + Aqty
                                        rs111.MoveNext()
                                    Loop
                                End If


                                'Work Order
                                strSql111 = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & rsStockItem.Fields("code").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & rsStockItem.Fields("code").Value & " and vchtype=30 and Method =1 "
                                strSql111 = strSql111 & " and MCCode = " & rsMC.Fields("mccode").Value & " "
                                strSql111 = strSql111 & " and dated <= " & GlobalConstant.C_MS.getLongDate(CStr(Date.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  group by refcode"
                                rs111 = New ADODB.Recordset
                                rs111 = C_EQ.RunSqlQueryReturn(strSql111, 1)
                                If rs111.RecordCount > 0 Then
                                    Do While rs111.EOF = False
                                        Dim Mqty As Double = 0
                                        Dim Aqty As Double = 0
                                        If IsDBNull(rs111.Fields("mqty").Value) = False Then
                                            Mqty = rs111.Fields("mqty").Value
                                        End If
                                        If IsDBNull(rs111.Fields("aqty").Value) = False Then
                                            Aqty = rs111.Fields("aqty").Value
                                        End If

                                        StkatWorkOrder = StkatWorkOrder + Mqty + Aqty
                                        rs111.MoveNext()
                                    Loop
                                End If

                                'Sale Order
                                strSql111 = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & rsStockItem.Fields("code").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & rsStockItem.Fields("code").Value & " and vchtype=12 and Method =1 "
                                strSql111 = strSql111 & " and MCCode = " & rsMC.Fields("mccode").Value & " "
                                strSql111 = strSql111 & " and dated <= " & GlobalConstant.C_MS.getLongDate(CStr(Date.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  group by refcode"
                                rs111 = New ADODB.Recordset
                                rs111 = C_EQ.RunSqlQueryReturn(strSql111, 1)
                                If rs111.RecordCount > 0 Then
                                    Do While rs111.EOF = False
                                        Dim Mqty As Double = 0
                                        Dim Aqty As Double = 0

                                        If IsDBNull(rs111.Fields("mqty").Value) = False Then
                                            Mqty = rs111.Fields("mqty").Value
                                        End If
                                        If IsDBNull(rs111.Fields("aqty").Value) = False Then
                                            Aqty = rs111.Fields("aqty").Value
                                        End If

                                        StackatSale = StackatSale + Mqty + Aqty
                                        rs111.MoveNext()
                                    Loop
                                End If

                            End If

                            ItemWisePending = 0

                            Dim StockItemkObj As MasterService.udtStkBalance
                            ' Stock balance of this item for this machine as at the
                            ' ReportFilters(6) date. Only MainStkBalance is used.
                            StockItemkObj = GlobalConstant.C_MS.GetStk_Balance(rsStockItem.Fields("code").Value, rsMC.Fields("mccode").Value, ReportFilters(6), 0, 0, 0, False, 0)
                            ItemWisePending = StockItemkObj.MainStkBalance

                            ' Hidden pending columns contribute 0, so the effective stock always
                            ' matches the figures the user can see in the row.
                            If Me.KpGridW1.Grid.Columns(GrdTag_PendingProdOrder).Visible = False Then
                                StkatProdOrder = 0
                            End If

                            If Me.KpGridW1.Grid.Columns(GrdTag_PendingWorkOrder).Visible = False Then
                                StkatWorkOrder = 0
                            End If

                            If Me.KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Visible = False Then
                                StackatSale = 0
                            End If


                            ' Worked example: balance 30, production 20, work 10, sale 15 gives
                            ' effective 30 + 20 + 10 - 15 = 45. With a Minimum level of 100, the
                            ' deficiency is 55.
                            EffectiveStocktoUse = ItemWisePending + StkatProdOrder + StkatWorkOrder - StackatSale

                            ' With ReportFilters(8) = "Y" every item-and-machine pair is written,
                            ' including ones with no shortage or a negative deficiency.
                            If ReportFilters(8) = "Y" Then
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_Item).Value = rsStockItem.Fields("name").Value
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_MC).Value = rsMC.Fields("Mname").Value
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_Order_CrLevel).Value = KPCurrencyFormat(OrdQty, 2)
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_ActualStock).Value = KPCurrencyFormat(ItemWisePending, 2)
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_PendingProdOrder).Value = KPCurrencyFormat(StkatProdOrder, 2)
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_PendingWorkOrder).Value = KPCurrencyFormat(StkatWorkOrder, 2)
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_PendingSaleOrder).Value = KPCurrencyFormat(StackatSale, 2)
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_EffectiveStock).Value = KPCurrencyFormat(EffectiveStocktoUse, 2)
                                ' Deficiency and General get the same value. General is also the
                                ' cell that gets focus at the end.
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(OrdQty - EffectiveStocktoUse, 2)
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_General).Value = KPCurrencyFormat(OrdQty - EffectiveStocktoUse, 2)
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_ItemCode).Value = rsStockItem.Fields("code").Value
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_PartyCode).Value = rsStockItem.Fields("V37").Value
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_ParentGrpCode).Value = rsStockItem.Fields("parentgrp").Value
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_MCCode).Value = rsMC.Fields("mccode").Value
                                ' The P1–P5 cells are blanked so each new row starts with empty
                                ' values in those columns.
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P1).Value = ""
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P2).Value = ""
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P3).Value = ""
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P4).Value = ""
                                KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P5).Value = ""
                                Indx = Indx + 1

                            Else
                                ' Shortage-only listing. With level 50 and effective 60 the result
                                ' is -10 and the row is skipped. With level 50 and effective 45
                                ' the result is 5 and the row is written.
                                If OrdQty - EffectiveStocktoUse > 0 Then
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_Item).Value = rsStockItem.Fields("name").Value
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_Order_CrLevel).Value = KPCurrencyFormat(OrdQty, 2)
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_ActualStock).Value = KPCurrencyFormat(ItemWisePending, 2)
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_PendingProdOrder).Value = KPCurrencyFormat(StkatProdOrder, 2)
                                    ' In this branch the work-order cell is written as 0 and the
                                    ' machine-name cell is not filled.
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_PendingWorkOrder).Value = KPCurrencyFormat(0, 2)
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_PendingSaleOrder).Value = KPCurrencyFormat(StackatSale, 2)
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_EffectiveStock).Value = KPCurrencyFormat(EffectiveStocktoUse, 2)
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(OrdQty - EffectiveStocktoUse, 2)
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_General).Value = KPCurrencyFormat(OrdQty - EffectiveStocktoUse, 2)
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_ItemCode).Value = rsStockItem.Fields("code").Value
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_PartyCode).Value = rsStockItem.Fields("V37").Value
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_ParentGrpCode).Value = rsStockItem.Fields("parentgrp").Value
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_MCCode).Value = rsMC.Fields("mccode").Value
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P1).Value = ""
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P2).Value = ""
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P3).Value = ""
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P4).Value = ""
                                    KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P5).Value = ""

                                    Indx = Indx + 1
                                End If
                            End If
                        ElseIf ReportFilters(7) = "N" Then
                            ' Item-wise mode: the chosen level is summed over every critical-level
                            ' row that passed the machine filter. For example, minima of 40 and 60
                            ' on two machines give an item level of 100.
                            If ReportFilters(10) = "Minimum" Then
                                ItemWiseMinQty = ItemWiseMinQty + rsMC.Fields("minqty").Value
                            End If
                            If ReportFilters(10) = "Reorder" Then
                                ItemWiseMinQty = ItemWiseMinQty + rsMC.Fields("ReOrdQty").Value
                            End If
                            If ReportFilters(10) = "Maximum" Then
                                ItemWiseMinQty = ItemWiseMinQty + rsMC.Fields("MaxQty").Value
                            End If
                        End If

                        ' This is reached in both modes, so the critical-level recordset is always
                        ' advanced.
                        rsMC.MoveNext()

                    Loop
                End If

                ' Item-wise mode adds exactly one row per item after its machines are summed, even
                ' when the item had no critical-level rows.
                If ReportFilters(7) = "N" Then
                    Me.KpGridW1.Grid.RowCount = KpGridW1.Grid.RowCount + 1

                    ' Here the pending totals are gated by ReportFilters(9), while
                    ' ReportFilters(8) only decides whether rows without a shortage are shown.
                    If ReportFilters(9) = "Y" Then
                        'Production Order
                        Dim strSql111 As String
                        Dim rs111 As ADODB.Recordset

                        strSql111 = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & rsStockItem.Fields("code").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & rsStockItem.Fields("code").Value & " and vchtype=31 and Method =1 and rectype=39"
                        ' The pending queries apply the machine filter as a whole instead of one
                        ' mccode. With no machine filter, orders on every machine are counted.
                        If ReportFilters(3) = "ONE" Then
                            strSql111 = strSql111 & " and MCCode = " & GlobalConstant.C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "

                        ElseIf ReportFilters(3) = "GROUP" Then
                            strSql111 = strSql111 & " and MCCode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
                        ElseIf ReportFilters(3) = "SELECTED" Then
                            strSql111 = strSql111 & " and MCCode in (" & TempSelectedMC & ") "
                        End If


                        ' Same cut-off date handling as the machine-wise queries.
                        strSql111 = strSql111 & " and dated <= " & GlobalConstant.C_MS.getLongDate(CStr(Date.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  group by refcode"
                        rs111 = New ADODB.Recordset
                        rs111 = C_EQ.RunSqlQueryReturn(strSql111, 1)
                        If rs111.RecordCount > 0 Then
                            Do While rs111.EOF = False
                                Dim Mqty As Double = 0
                                Dim Aqty As Double = 0
                                If IsDBNull(rs111.Fields("mqty").Value) = False Then
                                    Mqty = rs111.Fields("mqty").Value
                                End If
                                If IsDBNull(rs111.Fields("aqty").Value) = False Then
                                    Aqty = rs111.Fields("aqty").Value
                                End If

                                ' Summing over refcodes across all selected machines gives one
                                ' pending production figure for the item.
                                StkatProdOrder = StkatProdOrder + Mqty + Aqty
                                rs111.MoveNext()
                            Loop
                        End If

                        'Work Order

                        strSql111 = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & rsStockItem.Fields("code").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & rsStockItem.Fields("code").Value & " and vchtype=30 and Method =1 "

                        If ReportFilters(3) = "ONE" Then
                            strSql111 = strSql111 & " and MCCode = " & GlobalConstant.C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "
                        ElseIf ReportFilters(3) = "GROUP" Then
                            strSql111 = strSql111 & " and MCCode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
                        ElseIf ReportFilters(3) = "SELECTED" Then
                            strSql111 = strSql111 & " and MCCode in (" & TempSelectedMC & ") "
                        End If

                        strSql111 = strSql111 & " and dated <= " & GlobalConstant.C_MS.getLongDate(CStr(Date.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  group by refcode"
                        rs111 = New ADODB.Recordset
                        rs111 = C_EQ.RunSqlQueryReturn(strSql111, 1)
                        If rs111.RecordCount > 0 Then
                            Do While rs111.EOF = False
                                Dim Mqty As Double = 0
                                Dim Aqty As Double = 0


                                If IsDBNull(rs111.Fields("mqty").Value) = False Then
                                    Mqty = rs111.Fields("mqty").Value
                                End If
                                If IsDBNull(rs111.Fields("aqty").Value) = False Then
                                    Aqty = rs111.Fields("aqty").Value
                                End If

                                StkatWorkOrder = StkatWorkOrder + Mqty + Aqty
                                rs111.MoveNext()
                            Loop
                        End If

                        'Sale Order

                        Dim strSql112 As String
                        Dim rs112 As ADODB.Recordset

                        ' The sale-order total uses its own query string and recordset variables
                        ' but follows the same rules as the two queries above.
                        strSql112 = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & rsStockItem.Fields("code").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & rsStockItem.Fields("code").Value & " and vchtype=12 and Method =1 "
                        If ReportFilters(3) = "ONE" Then
                            strSql112 = strSql112 & " and MCCode = " & GlobalConstant.C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "
                        ElseIf ReportFilters(3) = "GROUP" Then
                            strSql112 = strSql112 & " and MCCode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
                        ElseIf ReportFilters(3) = "SELECTED" Then
                            strSql112 = strSql112 & " and MCCode in (" & TempSelectedMC & ") "
                        End If
                        strSql112 = strSql112 & " and dated <= " & GlobalConstant.C_MS.getLongDate(CStr(Date.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  group by refcode"

                        rs112 = New ADODB.Recordset
                        rs112 = C_EQ.RunSqlQueryReturn(strSql112, 1)
                        If rs112.RecordCount > 0 Then
                            Do While rs112.EOF = False
                                Dim Mqty As Double = 0
                                Dim Aqty As Double = 0


                                If IsDBNull(rs112.Fields("mqty").Value) = False Then
                                    Mqty = rs112.Fields("mqty").Value
                                End If
                                If IsDBNull(rs112.Fields("aqty").Value) = False Then
                                    Aqty = rs112.Fields("aqty").Value
                                End If

                                StackatSale = StackatSale + Mqty + Aqty
                                rs112.MoveNext()
                            Loop
                        End If

                    End If

                    ' The item's stock is summed from per-machine balances, not read as a single
                    ' figure.
                    StkAtMachine = 0

                    Dim StockItemkObj As MasterService.udtStkBalance

                    ' Machines are mastertype 11 rows in master1, limited by the same
                    ' ReportFilters(3) scope as the critical-level rows. The order by name does
                    ' not change the sum.
                    strSql = " Select code from master1 where mastertype=11"
                    If ReportFilters(3) = "ONE" Then
                        strSql = strSql + " and code = " & GlobalConstant.C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "
                    ElseIf ReportFilters(3) = "GROUP" Then
                        strSql = strSql & " and parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1)"
                    ElseIf ReportFilters(3) = "SELECTED" Then
                        strSql = strSql & " and code in (" & TempSelectedMC & ") "
                    End If

                    strSql = strSql & " order by name"
                    Dim rsMCL As ADODB.Recordset
                    rsMCL = New ADODB.Recordset
                    rsMCL = C_EQ.RunSqlQueryReturn(strSql, 1)
                    If rsMCL.RecordCount > 0 Then
                        Do While rsMCL.EOF = False

                            ' Each machine's balance at the cut-off date is added. For example, 12
                            ' + 0 + 8 across three machines gives 20.
                            StockItemkObj = GlobalConstant.C_MS.GetStk_Balance(rsStockItem.Fields("code").Value, rsMCL.Fields("Code").Value, ReportFilters(6), 0, 0, 0, False, 0)
                            StkAtMachine = StkAtMachine + StockItemkObj.MainStkBalance

                            rsMCL.MoveNext()
                        Loop
                    End If

                    ' As in machine-wise mode, hidden pending columns are zeroed before the
                    ' effective stock is computed.
                    If Me.KpGridW1.Grid.Columns(GrdTag_PendingProdOrder).Visible = False Then
                        StkatProdOrder = 0
                    End If

                    If Me.KpGridW1.Grid.Columns(GrdTag_PendingWorkOrder).Visible = False Then
                        StkatWorkOrder = 0
                    End If

                    If Me.KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Visible = False Then
                        StackatSale = 0
                    End If

                    ' Uses the summed machine stock in place of a single per-machine balance.
                    EffectiveStocktoUse = StkAtMachine + StkatProdOrder + StkatWorkOrder - StackatSale

                    ' Here ReportFilters(8) only controls listing. "Y" writes every item, and any
                    ' other value writes only items whose summed level is above their effective
                    ' stock.
                    If ReportFilters(8) = "Y" Then
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_Item).Value = rsStockItem.Fields("name").Value
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_Order_CrLevel).Value = KPCurrencyFormat(ItemWiseMinQty, 2)
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_ActualStock).Value = KPCurrencyFormat(StkAtMachine, 2)
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_PendingProdOrder).Value = KPCurrencyFormat(StkatProdOrder, 2)
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_PendingWorkOrder).Value = KPCurrencyFormat(StkatWorkOrder, 2)
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_PendingSaleOrder).Value = KPCurrencyFormat(StackatSale, 2)
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_EffectiveStock).Value = KPCurrencyFormat(EffectiveStocktoUse, 2)
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(ItemWiseMinQty - EffectiveStocktoUse, 2)
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_General).Value = KPCurrencyFormat(ItemWiseMinQty - EffectiveStocktoUse, 2)
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_ItemCode).Value = rsStockItem.Fields("code").Value
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_PartyCode).Value = rsStockItem.Fields("V37").Value
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_ParentGrpCode).Value = rsStockItem.Fields("parentgrp").Value
                        ' An MCCode of 0 marks the row as an item total that is not tied to any
                        ' machine.
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_MCCode).Value = 0
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P1).Value = ""
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P2).Value = ""
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P3).Value = ""
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P4).Value = ""
                        KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P5).Value = ""
                        Indx = Indx + 1
                    Else
                        ' Same shortage test as machine-wise mode, using the summed level. For
                        ' example, 100 - 45 = 55 is written, and 100 - 120 is skipped.
                        If ItemWiseMinQty - EffectiveStocktoUse > 0 Then

                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_Item).Value = rsStockItem.Fields("name").Value
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_Order_CrLevel).Value = KPCurrencyFormat(ItemWiseMinQty, 2)
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_ActualStock).Value = KPCurrencyFormat(StkAtMachine, 2)
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_PendingProdOrder).Value = KPCurrencyFormat(StkatProdOrder, 2)
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_PendingWorkOrder).Value = KPCurrencyFormat(StkatWorkOrder, 2)
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_PendingSaleOrder).Value = KPCurrencyFormat(StackatSale, 2)
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_EffectiveStock).Value = KPCurrencyFormat(EffectiveStocktoUse, 2)
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(ItemWiseMinQty - EffectiveStocktoUse, 2)
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_General).Value = KPCurrencyFormat(ItemWiseMinQty - EffectiveStocktoUse, 2)
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_ItemCode).Value = rsStockItem.Fields("code").Value
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_PartyCode).Value = rsStockItem.Fields("V37").Value
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_ParentGrpCode).Value = rsStockItem.Fields("parentgrp").Value
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_MCCode).Value = 0
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P1).Value = ""
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P2).Value = ""
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P3).Value = ""
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P4).Value = ""
                            KpGridW1.Grid.Rows(Indx).Cells(GrdTag_P5).Value = ""
                            Indx = Indx + 1
                        End If
                    End If


                End If

                ' Moves on to the next item. All per-item totals are reset at the top of the loop.
                rsStockItem.MoveNext()
            Loop


        End If

        ' Cuts off rows that were reserved but never written, so the grid holds exactly the Indx
        ' rows that got data.
        Me.KpGridW1.Grid.RowCount = Indx

        ' Numbers the row headers from 1. The column colour settings inside the loop are the same
        ' on every pass, so they also take effect only when at least one row exists.
        For Each row1 As DataGridViewRow In KpGridW1.Grid.Rows
            row1.HeaderCell.Value = [String].Format("{0}", row1.Index + 1)
            ' Item, machine and parameter columns are shaded orange, and the reference, order and
            ' quantity columns green-yellow.
            Me.KpGridW1.Grid.Columns(GrdTag_Item).DefaultCellStyle.BackColor = Color.Orange
            Me.KpGridW1.Grid.Columns(GrdTag_MC).DefaultCellStyle.BackColor = Color.Orange
            Me.KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.BackColor = Color.Orange
            Me.KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.BackColor = Color.Orange
            Me.KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.BackColor = Color.Orange
            Me.KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.BackColor = Color.Orange
            Me.KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.BackColor = Color.Orange
            Me.KpGridW1.Grid.Columns(GrdTag_RefNo).DefaultCellStyle.BackColor = Color.GreenYellow
            Me.KpGridW1.Grid.Columns(GrdTag_VchNo).DefaultCellStyle.BackColor = Color.GreenYellow
            Me.KpGridW1.Grid.Columns(GrdTag_Date).DefaultCellStyle.BackColor = Color.GreenYellow
            Me.KpGridW1.Grid.Columns(GrdTag_Party).DefaultCellStyle.BackColor = Color.GreenYellow
            Me.KpGridW1.Grid.Columns(GrdTag_Order_CrLevel).DefaultCellStyle.BackColor = Color.GreenYellow
            Me.KpGridW1.Grid.Columns(GrdTag_ActualStock).DefaultCellStyle.BackColor = Color.GreenYellow
            Me.KpGridW1.Grid.Columns(GrdTag_PendingProdOrder).DefaultCellStyle.BackColor = Color.GreenYellow
            Me.KpGridW1.Grid.Columns(GrdTag_PendingWorkOrder).DefaultCellStyle.BackColor = Color.GreenYellow
            Me.KpGridW1.Grid.Columns(GrdTag_PendingIndent).DefaultCellStyle.BackColor = Color.GreenYellow
            Me.KpGridW1.Grid.Columns(GrdTag_PendingPurReq).DefaultCellStyle.BackColor = Color.GreenYellow
            Me.KpGridW1.Grid.Columns(GrdTag_PendingPurOrder).DefaultCellStyle.BackColor = Color.GreenYellow
            Me.KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).DefaultCellStyle.BackColor = Color.GreenYellow
            Me.KpGridW1.Grid.Columns(GrdTag_EffectiveStock).DefaultCellStyle.BackColor = Color.GreenYellow
            Me.KpGridW1.Grid.Columns(GrdTag_Defficiency).DefaultCellStyle.BackColor = Color.GreenYellow
        Next


        ' The General column of the first row is focused only when at least one row survived,
        ' because Rows(0) does not exist in an empty grid.
        If KpGridW1.Grid.RowCount > 0 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_General)
            KpGridW1.Focus()
        End If


    End Sub
End Class
