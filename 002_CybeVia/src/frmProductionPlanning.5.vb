' Fills the production planning grid with sale-order lines read from vchitemref, filtered by the
' party, item and date choices held in ReportFilters. Each line's total ordered quantity is
' compared with the quantity GetMcValue returns for its item, mc code and five parameters, and the
' covered and uncovered parts go into the stock and deficiency columns. The method first empties
' DispatchPlanning, then builds one SQL string, reads it through C_EQ, and writes display names
' plus the raw codes into each kept row. Afterwards it numbers the rows, colours the key columns
' and places the current cell on the first row.
Partial Public Class frmProductionPlanning
    Inherits Form

    Private Sub loadSaleOrderItemWise()
        Dim RowGrid As DataGridViewRow
        ' The table is emptied before the query is built, so it ends up cleared even when no rows
        ' match.
        C_EQ.RunTmpSqlQueryExecute("Delete from DispatchPlanning", 1)
        Dim Row As Integer, RecSet As New ADODB.Recordset, tstr As String, Mqty As Double
        ' Subqueries on master1 turn the party, item and mc codes into names, and ParentGrpCode
        ' and PartyCode1 come from the item's own master1 row. mqty sums mainqty over every
        ' vchitemref row sharing the refcode, so all rows of one reference carry the same total.
        tstr = "select refcode,vchcode,vchno,ItemSrNo,ParaItemSrno,BinCode,partycode,(select name from master1 where code=vchitemref.partycode) as pname,"
        tstr += "(select parentgrp from master1 where code=vchitemref.itemcode) as ParentGrpCode,(select V37 from master1 where code=vchitemref.itemcode) as PartyCode1,"
        tstr += "(select name from master1 where code=vchitemref.itemcode) as Iname,itemcode,mccode,"
        tstr += "(select name from master1 where code=vchitemref.mccode) as mname,dated,refno,para1,para2,para3,para4,para5,(select sum(mainqty) from vchitemref as m1 where m1.refcode=vchitemref.refcode) as mqty"
        ' Only vchtype 12 with method 1 is read, and every filter below is appended as a further
        ' AND clause.
        tstr += " from vchitemref where vchtype=12 and method=1 "

        ' ReportFilters(0) picks the party filter mode; "ALL" or any value not tested here adds no
        ' clause.
        If ReportFilters(0) = "ALL" Then
            tstr += " "
        End If
        If ReportFilters(0) = "ONE" Then
            ' Master type 2 matches the mastertype=2 used by the group filter below, so both
            ' resolve names against party masters.
            tstr = tstr & " " & " and partycode = " & C_MS.MasterName2Code(ReportFilters(2), 2, 0) & ""
        End If
        If ReportFilters(0) = "GROUP" Then
            ' The group list from getAccGrp is written straight before -1 inside the IN list and
            ' is matched against parentgrp of party masters.
            tstr = tstr & " and partycode in (select code from master1 where mastertype=2 and parentgrp in ( " & getAccGrp(ReportFilters(1)) & "-1))"
        End If
        If ReportFilters(0) = "SELECTED" Then
            ' TempSelectedAccount is placed into the IN list exactly as it stands.
            tstr = tstr & " and partycode  in (" & TempSelectedAccount & ") "
        End If

        ' The item filter mirrors the party filter, using ReportFilters indices 3, 4 and 5 and
        ' master type 6.
        If ReportFilters(3) = "ALL" Then
            tstr += " "
        End If
        If ReportFilters(3) = "ONE" Then
            tstr = tstr & " " & " and itemcode = " & C_MS.MasterName2Code(ReportFilters(5), 6, 0) & ""
        End If
        If ReportFilters(3) = "GROUP" Then
            tstr = tstr & " and itemcode in (select code from master1 where mastertype=6 and parentgrp in ( " & getItemGrp(ReportFilters(4)) & "-1))"
        End If
        If ReportFilters(3) = "SELECTED" Then
            tstr = tstr & " and itemcode  in (" & TempSelectedItem & ") "
        End If
        ' ReportFilters(9) and (10) must be in dd-MM-yyyy form or ParseExact throws. Both bounds
        ' are inclusive and pass through getLongDate to match the stored dated values.
        tstr = tstr & " and dated>=" & C_MS.getLongDate(CStr(Date.ParseExact(ReportFilters(9), "dd-MM-yyyy", Nothing))) & " and dated<=" & C_MS.getLongDate(CStr(Date.ParseExact(ReportFilters(10), "dd-MM-yyyy", Nothing))) & " " & " "

        ' Sorting by date, then voucher, item serial and srno keeps each voucher's lines together
        ' in entry order.
        tstr += " order by dated,vchcode,ItemSrNo,srno"

        Row = 0
        RecSet = C_EQ.RunSqlQueryReturn(tstr, 1)
        ' The grid is first sized to every fetched record, then trimmed to the kept rows after the loop.
        KpGridW1.Grid.RowCount = RecSet.RecordCount
        Do While Not RecSet.EOF
            ' Records whose summed quantity is zero or negative are skipped, and Row advances only
            ' for kept records, so kept rows fill the grid from index 0 without gaps.
            If RecSet!mqty > 0 Then
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_RefNo).Value = RecSet.Fields("refno").Value
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_VchNo).Value = Trim(RecSet!vchno)
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_Date).Value = Format(RecSet.Fields("Dated").Value, "dd-MM-yyyy")
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_Party).Value = RecSet.Fields("pname").Value
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_Item).Value = RecSet.Fields("Iname").Value
                ' Parameter codes are shown as names here, while the raw codes go into the
                ' GrdTag_P1 to P5 cells further down.
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RecSet!para1)
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RecSet!para2)
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RecSet!para3)
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RecSet!para4)
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RecSet!para5)
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_Order_CrLevel).Value = KPCurrencyFormat(RecSet!mqty, 2)
                ' These zeros are placeholders; both branches after GetMcValue overwrite all four
                ' stock cells.
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_ActualStock).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_BookStock).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(0, 2)
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_General).Value = KPCurrencyFormat(0, 2)
                ' The codes stored from here on keep the identifiers of the source record with
                ' each grid row.
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_ItemCode).Value = RecSet.Fields("itemcode").Value
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_PartyCode).Value = RecSet.Fields("partycode").Value
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_MCCode).Value = RecSet.Fields("mccode").Value
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_P1).Value = RecSet.Fields("para1").Value
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_P2).Value = RecSet.Fields("para2").Value
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_P3).Value = RecSet.Fields("para3").Value
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_P4).Value = RecSet.Fields("para4").Value
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_P5).Value = RecSet.Fields("para5").Value
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_RefCode).Value = RecSet.Fields("refcode").Value
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_Vchcode).Value = RecSet.Fields("vchcode").Value
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_ItemSrNo).Value = RecSet.Fields("ItemSrNo").Value
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_ParamSrNo).Value = RecSet.Fields("ParaItemSrno").Value
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_PartyCode1).Value = RecSet.Fields("PartyCode1").Value
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_Parentgrp).Value = RecSet.Fields("ParentGrpCode").Value
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_BinCode).Value = RecSet.Fields("BinCode").Value

                ' GetMcValue is called once per kept record with that record's item, mc code and
                ' five parameters.
                Mqty = GetMcValue(RecSet!itemcode, RecSet!mccode, RecSet!para1, RecSet!para2, RecSet!para3, RecSet!para4, RecSet!para5)

                ' Example: with 100 ordered and Mqty 60, the second branch shows 60 as actual and
                ' book stock and 40 as deficiency and general. With 50 ordered and Mqty 60, the
                ' first branch shows 50, 50, 0 and 0; equal values also take this branch, giving
                ' zero deficiency.
                If RecSet!mqty <= Mqty Then
                    KpGridW1.Grid.Rows(Row).Cells(GrdTag_ActualStock).Value = KPCurrencyFormat(RecSet!mqty, 2)
                    KpGridW1.Grid.Rows(Row).Cells(GrdTag_BookStock).Value = KPCurrencyFormat(RecSet!mqty, 2)
                    KpGridW1.Grid.Rows(Row).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(0, 2)
                    KpGridW1.Grid.Rows(Row).Cells(GrdTag_General).Value = KPCurrencyFormat(0, 2)
                ElseIf RecSet!mqty >= Mqty Then
                    KpGridW1.Grid.Rows(Row).Cells(GrdTag_ActualStock).Value = KPCurrencyFormat(Mqty, 2)
                    KpGridW1.Grid.Rows(Row).Cells(GrdTag_BookStock).Value = KPCurrencyFormat(Mqty, 2)
                    KpGridW1.Grid.Rows(Row).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(RecSet!mqty - Mqty, 2)
                    KpGridW1.Grid.Rows(Row).Cells(GrdTag_General).Value = KPCurrencyFormat(RecSet!mqty - Mqty, 2)
                End If

                Row = Row + 1
            End If

            RecSet.MoveNext()
        Loop
        ' Records skipped by the mqty test leave the trailing rows empty, and dropping them here
        ' leaves only filled rows.
        KpGridW1.Grid.RowCount = Row
        RecSet.Close()

        For Each RowGrid In KpGridW1.Grid.Rows
            ' Row headers show a 1-based position, matching the kept rows in query order.
            RowGrid.HeaderCell.Value = String.Format("{0}", RowGrid.Index + 1)
            ' Orange marks the item, mc and parameter columns; green-yellow marks the reference,
            ' party, quantity, stock and pending columns.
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

        ' With no rows, no current cell is set and focus stays where it was.
        If KpGridW1.Grid.RowCount > 0 Then
            ' Focus lands on the first row's BookStock cell when that column is visible, otherwise
            ' on its General cell.
            If KpGridW1.Grid.Columns(GrdTag_BookStock).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_BookStock)
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_General)
            End If
            KpGridW1.Focus()
        End If

    End Sub

End Class
