' Fills the planning grid with one row per critical-level criteria row, each holding an item, an
' MC, five parameters and min, reorder and max levels, and compares a chosen level against an
' effective stock figure. For each criteria row it can sum four voucher-quantity totals from
' VchItemRef, then sums the parameter stock balance over every MC in scope through
' C_MS.GetParameterStk_Balance, and from these works out effective stock and deficiency.
' ReportFilters is shared state read by index and must be filled before the call, and
' TempSelectedItem and TempSelectedMC supply the code lists for SELECTED scopes. SqlText escapes
' the parameter values that are quoted into the voucher queries. The grid is sized first, filled
' through a running row index, trimmed to that index, and then numbered, coloured and focused.
Imports BarcodeLib.Barcode
Imports GALRAZO

Partial Public Class frmProductionPlanning
    Inherits System.Windows.Forms.Form

#Region " LOAD CrLEVELPARAMWISE "

    ''' <summary>
    ''' Turns a recordset value into text that can sit inside a single-quoted SQL literal. Nothing
    ''' and DBNull both become an empty string, so a NULL parameter is matched as Para = ''. Each
    ''' quote is doubled, so a value a'b is written as a''b.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return CStr(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds the critical-level report in one pass over the criteria rows. ReportFilters(0) to (2)
    ''' set the item scope, (3) to (5) the MC scope, and (6) the report date in dd-MM-yyyy. (7) =
    ''' "Y" makes the figures per MC, (8) = "Y" shows every row, (9) = "Y" turns on the
    ''' pending-quantity sums, and (10) chooses which level to compare against.
    ''' </summary>
    Private Sub loadCrLevelParamWise()
        Dim tmpStr As String
        Dim itemRs As ADODB.Recordset
        Dim Rs As ADODB.Recordset
        Dim RsOrder As ADODB.Recordset
        Dim tmpsql As String
        Dim tmpSqlOrder As String
        Dim ActStock As Double
        Dim pendingIndent As Double
        Dim pendingOrder As Double
        Dim PendingSale As Double
        Dim pendingPurReq As Double
        Dim PendingMQty, PendingAQty As Double
        Dim mTotalPendingOrder As Double
        Dim mEffectiveStock As Double
        Dim RCLevel As Double
        Dim InitCrLevel As Long
        Dim sqlstr As String
        Dim sqlmr As String
        Dim getrs, getrs1 As ADODB.Recordset
        Dim rowIndex As Integer
        Dim additem As String
        Dim tmpRs5 As ADODB.Recordset
        Dim mClQty As Double
        Dim mWorkQty As Double
        Dim mOrderQty As Double
        Dim mSAleQty As Double
        Dim EffectiveStock As Double

        ' The outer query wraps the criteria table in the derived table v, so the filters and the
        ' sort can use computed columns such as iname by name. Rows with srno -1 are always
        ' excluded.
        tmpStr = " select * from (select srno,itemcode,(select name from master1 where code=paramcriticallevel.itemcode) as iname," &
       "MCCode,(select name from master1 where code=paramcriticallevel.MCCode) as MCname," &
       "(select parentgrp from master1 where code=paramcriticallevel.itemcode) as PGCode," &
       "(select V37 from master1 where code=paramcriticallevel.itemcode) as PCode," &
       "param1,param2,param3,param4,param5,minlevel,reorderlevel,maxlevel from paramcriticallevel ) as v " &
  " where srno <> -1 "

        ' Any item-scope value other than ONE, GROUP, SELECTED or CATEGORY adds no item filter, so
        ' every criteria row is loaded.
        If ReportFilters(0) = "ONE" Then
            tmpStr = tmpStr & " and itemcode = " & C_MS.MasterName2Code(ReportFilters(2), 6, 0) & " "
        ElseIf ReportFilters(0) = "GROUP" Then
            ' The -1 is appended straight after whatever getItemGrp returns, so that text has to
            ' be empty or end in a comma for the IN list to parse.
            tmpStr = tmpStr & " and itemcode in  (select code from master1 where parentgrp in (" & getItemGrp(ReportFilters(1)) & "-1))"
        ElseIf ReportFilters(0) = "SELECTED" Then
            ' TempSelectedItem is pasted into the IN list as it stands, so it must already be a
            ' comma-separated list of codes. If it is empty, the SQL is invalid.
            tmpStr = tmpStr & " and itemcode in (" & TempSelectedItem & ") "
        ElseIf ReportFilters(0) = "CATEGORY" Then
            tmpStr = tmpStr & " and itemcode in (select mastercode from mastercategory where  catecode = " & C_MS.MasterName2Code(ReportFilters(2), 121, 0) & ")"
        End If

        'this for mc
        If ReportFilters(3) = "ONE" Then
            ' The MC scope follows the same ONE, GROUP and SELECTED pattern, here applied to the
            ' criteria row's own MCCode. The per-row voucher and stock queries below repeat this
            ' same filter.
            tmpStr = tmpStr & " and MCCode = " & C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "
        ElseIf ReportFilters(3) = "GROUP" Then
            tmpStr = tmpStr & " and MCCode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
        ElseIf ReportFilters(3) = "SELECTED" Then
            tmpStr = tmpStr & " and MCCode in (" & TempSelectedMC & ") "
        End If
        tmpStr = tmpStr & "  order by iname,srno "
        itemRs = New ADODB.Recordset
        ' Everything after this point walks itemRs with MoveNext and tests RecordCount, so the
        ' call must return a recordset that is open and can be counted.
        itemRs = C_EQ.RunSqlQueryReturn(tmpStr, 1)

        ' The temp table is cleared before each load. This method itself writes nothing into it.
        Call C_EQ.RunTmpSqlQueryExecute("delete from tmpMinMaxLevel", 1)

        InitCrLevel = -999999999999999

        ActStock = 0
        pendingIndent = 0
        pendingPurReq = 0
        pendingOrder = 0
        PendingSale = 0
        mEffectiveStock = 0
        RCLevel = 0
        rowIndex = 0
        ' The grid gets one row per criteria row plus one. When only shortfall rows are written,
        ' rows after the last written index are cut off after the loop. If RecordCount comes back
        ' as -1, the grid gets no rows and the loop below is skipped.
        KpGridW1.Grid.RowCount = itemRs.RecordCount + 1

        ' No criteria rows means no loop, and rowIndex stays 0, so the grid is trimmed to empty
        ' below.
        If itemRs.RecordCount > 0 Then

            Do While itemRs.EOF = False

                ' The totals are reset for each criteria row. Without this, sums from the previous
                ' item would carry into the next one.
                ActStock = 0
                pendingIndent = 0
                pendingPurReq = 0
                pendingOrder = 0
                PendingSale = 0
                mEffectiveStock = 0
                RCLevel = 0

                ' CONSUMPTION PROD.
                If ReportFilters(9) = "Y" Then

                    ' Method 1 rows with vchtype 13 are grouped by refcode. For each refcode, the
                    ' correlated aqty subquery adds the Method 2 mainqty. That subquery is
                    ' filtered only by item, Method and refcode, not by date, MC or parameters.
                    ' The result goes into pendingOrder, which feeds the PendingPurOrder column.
                    tmpsql = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & itemRs.Fields("itemcode").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & itemRs.Fields("itemcode").Value & " and vchtype=13 and Method =1  "

                    ' With per-MC figures, only the criteria row's MCCode is counted. Otherwise
                    ' the report-wide MC scope applies, and with no MC scope every MC is counted.
                    If ReportFilters(7) = "Y" Then
                        tmpsql = tmpsql + " and MCCode = " & itemRs.Fields("MCCode").Value & " "
                    Else
                        If ReportFilters(3) = "ONE" Then
                            tmpsql = tmpsql + " and MCCode = " & C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "
                        End If
                        If ReportFilters(3) = "GROUP" Then
                            tmpsql = tmpsql + " and MCCode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
                        End If

                        If ReportFilters(3) = "SELECTED" Then
                            tmpsql = tmpsql + " and MCCode in (" & TempSelectedMC & ") "
                        End If
                    End If

                    ' ParseExact throws a FormatException unless ReportFilters(6) is exactly
                    ' dd-MM-yyyy. The parsed Date is turned back into culture text by CStr before
                    ' getLongDate gets it. All five parameter values must match exactly, including
                    ' empty ones.
                    tmpsql = tmpsql + " and dated <= " & C_MS.getLongDate(CStr(Date.ParseExact(CStr(ReportFilters(6)), "dd-MM-yyyy", Nothing))) & "  and Para1='" & SqlText(itemRs.Fields("param1").Value) & "'  and Para2 ='" & SqlText(itemRs.Fields("param2").Value) & "'  and Para3 ='" & SqlText(itemRs.Fields("param3").Value) & "'  and Para4 ='" & SqlText(itemRs.Fields("param4").Value) & "' and Para5 ='" & SqlText(itemRs.Fields("param5").Value) & "' group by refcode"
                    Rs = New ADODB.Recordset
                    Rs = C_EQ.RunSqlQueryReturn(tmpsql, 1)

                    ' A RecordCount of 0 or -1 skips this loop, and pendingOrder stays 0 for this
                    ' source.
                    If Rs.RecordCount > 0 Then
                        Do While Rs.EOF = False
                            PendingMQty = 0
                            PendingAQty = 0
                            If IsDBNull(Rs.Fields("mqty").Value) = False Then
                                PendingMQty = Rs.Fields("mqty").Value
                            End If
                            If IsDBNull(Rs.Fields("aqty").Value) = False Then
                                PendingAQty = Rs.Fields("aqty").Value
                            End If
                            ' Each refcode adds its Method 1 sum plus its Method 2 sum. For
                            ' example, mqty 100 and aqty 40 add 140. A NULL aqty, meaning no
                            ' Method 2 rows, counts as 0, so only the 100 is added.
                            pendingOrder = pendingOrder + PendingMQty + PendingAQty
                            Rs.MoveNext()
                        Loop
                    End If

                    ' ProductionOrder
                    sqlstr = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & itemRs.Fields("itemcode").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & itemRs.Fields("itemcode").Value & " and vchtype=12 and Method =1  "

                    If ReportFilters(7) = "Y" Then
                        sqlstr = sqlstr + " and MCCode = " & itemRs.Fields("MCCode").Value & " "
                    Else
                        If ReportFilters(3) = "ONE" Then
                            sqlstr = sqlstr + " and MCCode = " & C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "
                        End If
                        If ReportFilters(3) = "GROUP" Then
                            sqlstr = sqlstr + " and MCCode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
                        End If

                        If ReportFilters(3) = "SELECTED" Then
                            sqlstr = sqlstr + " and MCCode in (" & TempSelectedMC & ") "
                        End If
                    End If

                    sqlstr = sqlstr + " and dated <= " & C_MS.getLongDate(CStr(Date.ParseExact(CStr(ReportFilters(6)), "dd-MM-yyyy", Nothing))) & "  and Para1='" & SqlText(itemRs.Fields("param1").Value) & "'  and Para2 ='" & SqlText(itemRs.Fields("param2").Value) & "'  and Para3 ='" & SqlText(itemRs.Fields("param3").Value) & "'  and Para4 ='" & SqlText(itemRs.Fields("param4").Value) & "' and Para5 ='" & SqlText(itemRs.Fields("param5").Value) & "' group by refcode"
                    getrs1 = New ADODB.Recordset
                    getrs1 = C_EQ.RunSqlQueryReturn(sqlstr, 1)
                    If getrs1.RecordCount > 0 Then
                        Do While getrs1.EOF = False
                            mClQty = 0
                            mWorkQty = 0
                            If IsDBNull(getrs1.Fields("mqty").Value) = False Then
                                mClQty = getrs1.Fields("mqty").Value
                            End If
                            If IsDBNull(getrs1.Fields("aqty").Value) = False Then
                                mWorkQty = getrs1.Fields("aqty").Value
                            End If
                            ' mClQty and mWorkQty simply hold mqty and aqty here. The running
                            ' total is PendingSale.
                            PendingSale = PendingSale + mClQty + mWorkQty
                            getrs1.MoveNext()
                        Loop
                    End If

                    ' PendingIndent
                    sqlmr = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & itemRs.Fields("itemcode").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & itemRs.Fields("itemcode").Value & " and vchtype=31 and Method =1 and rectype=37  "

                    If ReportFilters(7) = "Y" Then
                        sqlmr = sqlmr + " and MCCode = " & itemRs.Fields("MCCode").Value & " "
                    Else
                        If ReportFilters(3) = "ONE" Then
                            sqlmr = sqlmr + " and MCCode = " & C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "
                        End If
                        If ReportFilters(3) = "GROUP" Then
                            sqlmr = sqlmr + " and MCCode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
                        End If

                        If ReportFilters(3) = "SELECTED" Then
                            sqlmr = sqlmr + " and MCCode in (" & TempSelectedMC & ") "
                        End If
                    End If

                    sqlmr = sqlmr + " and dated <= " & C_MS.getLongDate(CStr(Date.ParseExact(CStr(ReportFilters(6)), "dd-MM-yyyy", Nothing))) & "  and Para1='" & SqlText(itemRs.Fields("param1").Value) & "'  and Para2 ='" & SqlText(itemRs.Fields("param2").Value) & "'  and Para3 ='" & SqlText(itemRs.Fields("param3").Value) & "'  and Para4 ='" & SqlText(itemRs.Fields("param4").Value) & "' and Para5 ='" & SqlText(itemRs.Fields("param5").Value) & "' group by refcode"
                    getrs = New ADODB.Recordset
                    getrs = C_EQ.RunSqlQueryReturn(sqlmr, 1)
                    If getrs.RecordCount > 0 Then
                        Do While getrs.EOF = False
                            mSAleQty = 0
                            EffectiveStock = 0
                            ' mSAleQty and EffectiveStock are reused to hold mqty and aqty. This
                            ' local EffectiveStock is unrelated to mEffectiveStock, which is
                            ' computed below.
                            If IsDBNull(getrs.Fields("mqty").Value) = False Then
                                mSAleQty = getrs.Fields("mqty").Value
                            End If
                            If IsDBNull(getrs.Fields("aqty").Value) = False Then
                                EffectiveStock = getrs.Fields("aqty").Value
                            End If
                            pendingIndent = pendingIndent + mSAleQty + EffectiveStock
                            getrs.MoveNext()
                        Loop
                    End If

                    ' vchtype 31 with rectype 38 is summed into pendingPurReq, which feeds the
                    ' PendingPurReq column.
                    tmpSqlOrder = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & itemRs.Fields("itemcode").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & itemRs.Fields("itemcode").Value & " and vchtype=31 and Method =1 and rectype=38 "

                    If ReportFilters(7) = "Y" Then
                        tmpSqlOrder = tmpSqlOrder + " and MCCode = " & itemRs.Fields("MCCode").Value & " "
                    Else
                        If ReportFilters(3) = "ONE" Then
                            tmpSqlOrder = tmpSqlOrder + " and MCCode = " & C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "
                        End If
                        If ReportFilters(3) = "GROUP" Then
                            tmpSqlOrder = tmpSqlOrder + " and MCCode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
                        End If

                        If ReportFilters(3) = "SELECTED" Then
                            tmpSqlOrder = tmpSqlOrder + " and MCCode in (" & TempSelectedMC & ") "
                        End If
                    End If

                    tmpSqlOrder = tmpSqlOrder + " and dated <= " & C_MS.getLongDate(CStr(Date.ParseExact(CStr(ReportFilters(6)), "dd-MM-yyyy", Nothing))) & "  and Para1='" & SqlText(itemRs.Fields("param1").Value) & "'  and Para2 ='" & SqlText(itemRs.Fields("param2").Value) & "'  and Para3 ='" & SqlText(itemRs.Fields("param3").Value) & "'  and Para4 ='" & SqlText(itemRs.Fields("param4").Value) & "' and Para5 ='" & SqlText(itemRs.Fields("param5").Value) & "' group by refcode"
                    RsOrder = New ADODB.Recordset
                    RsOrder = C_EQ.RunSqlQueryReturn(tmpSqlOrder, 1)
                    If RsOrder.RecordCount > 0 Then
                        Do While RsOrder.EOF = False
                            mOrderQty = 0
                            mTotalPendingOrder = 0
                            If IsDBNull(RsOrder.Fields("mqty").Value) = False Then
                                mOrderQty = RsOrder.Fields("mqty").Value
                            End If
                            If IsDBNull(RsOrder.Fields("aqty").Value) = False Then
                                mTotalPendingOrder = RsOrder.Fields("aqty").Value
                            End If
                            ' mOrderQty and mTotalPendingOrder are reused for mqty and aqty. The
                            ' running total is pendingPurReq.
                            pendingPurReq = pendingPurReq + mOrderQty + mTotalPendingOrder
                            RsOrder.MoveNext()
                        Loop
                    End If
                End If

                ' Actual stock sums MainStkBalance as of the report date over every mastertype 11
                ' code the MCCode filter allows, each over all its bins (bin 0): one balance call per
                ' MCCode and criteria row.
                ActStock = 0
                'ActualStock: it will get actual organization stock by case on last pressed b.s. date
                additem = " Select code from master1 where mastertype=11"

                If ReportFilters(7) = "Y" Then
                    additem = additem + " and code = " & itemRs.Fields("MCCode").Value & " "
                Else
                    If ReportFilters(3) = "ONE" Then
                        additem = additem + " and code = " & C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "
                    End If
                    If ReportFilters(3) = "GROUP" Then
                        additem = additem + " and parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1)"
                    End If
                    If ReportFilters(3) = "SELECTED" Then
                        additem = additem + " and code in (" & TempSelectedMC & ") "
                    End If
                End If
                additem = additem + " order by name"
                tmpRs5 = New ADODB.Recordset
                ' If this returns no MC codes, ActStock stays 0 for the row.
                tmpRs5 = C_EQ.RunSqlQueryReturn(additem, 1)

                If tmpRs5.RecordCount > 0 Then
                    Do Until tmpRs5.EOF = True
                        Dim stkSummary As GALRAZO.MasterService.udtParameterStkBalance
                        ' Here the report date goes through CDate, which reads it by the current
                        ' culture rather than the fixed dd-MM-yyyy pattern used in the voucher
                        ' queries. Bin 0 takes every bin of the MC (stock kept without bins has bin 0).
                        stkSummary = C_MS.GetParameterStk_Balance(itemRs.Fields("itemcode").Value, tmpRs5.Fields("Code").Value, 0, CDate(ReportFilters(6)), itemRs.Fields("param1").Value, itemRs.Fields("param2").Value, itemRs.Fields("param3").Value, itemRs.Fields("param4").Value, itemRs.Fields("param5").Value, "", "", 0, "")
                        ' All the MC balances are added together, so the Actual Stock cell is a
                        ' total across MCs unless per-MC mode restricts the list to one code.
                        ActStock = ActStock + stkSummary.MainStkBalance
                        tmpRs5.MoveNext()
                    Loop
                End If

                ' Only the exact strings Minimum, Reorder or Maximum pick a level. Any other value
                ' leaves RCLevel at 0. A NULL level field cannot be assigned to the Double and
                ' raises a cast error.
                If ReportFilters(10) = "Minimum" Then
                    RCLevel = itemRs.Fields("minlevel").Value
                End If
                If ReportFilters(10) = "Reorder" Then
                    RCLevel = itemRs.Fields("reorderlevel").Value
                End If
                If ReportFilters(10) = "Maximum" Then
                    RCLevel = itemRs.Fields("maxlevel").Value
                End If

                ' Hidden pending columns are zeroed before the formula, so a figure the user
                ' cannot see never shifts effective stock or deficiency.
                If KpGridW1.Grid.Columns(GrdTag_PendingIndent).Visible = False Then
                    pendingIndent = 0
                End If
                If KpGridW1.Grid.Columns(GrdTag_PendingPurReq).Visible = False Then
                    pendingPurReq = 0
                End If
                If KpGridW1.Grid.Columns(GrdTag_PendingPurOrder).Visible = False Then
                    pendingOrder = 0
                End If
                If KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Visible = False Then
                    PendingSale = 0
                End If

                ' For example, actual stock 50, order 20, indent 10, requisition 0 and sale 30
                ' give 50 + 20 + 10 + 0 − 30 = 50. Against a reorder level of 80, that leaves a
                ' deficiency of 30.
                mEffectiveStock = ActStock + pendingOrder + pendingIndent + pendingPurReq - PendingSale

                ' Show-all mode writes every criteria row, so a surplus appears as a negative
                ' deficiency. Otherwise the Else branch below writes the same cells, but only for
                ' shortfall rows.
                If ReportFilters(8) = "Y" Then
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Item).Value = itemRs.Fields("iname").Value
                    ' The parameter codes are converted to names for display. The raw codes are
                    ' also stored in P1 to P5 further down.
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(itemRs.Fields("param1").Value)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(itemRs.Fields("param2").Value)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(itemRs.Fields("param3").Value)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(itemRs.Fields("param4").Value)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(itemRs.Fields("param5").Value)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Order_CrLevel).Value = KPCurrencyFormat(RCLevel, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ActualStock).Value = KPCurrencyFormat(ActStock, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_PendingIndent).Value = KPCurrencyFormat(pendingIndent, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_PendingPurReq).Value = KPCurrencyFormat(pendingPurReq, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_PendingPurOrder).Value = KPCurrencyFormat(pendingOrder, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_PendingSaleOrder).Value = KPCurrencyFormat(PendingSale, 2)

                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_EffectiveStock).Value = KPCurrencyFormat(mEffectiveStock, 2)
                    ' The Defficiency and General columns both receive RCLevel minus effective
                    ' stock.
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(RCLevel - mEffectiveStock, 2)
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_General).Value = KPCurrencyFormat(RCLevel - mEffectiveStock, 2)
                    If ReportFilters(7) = "Y" Then
                        ' The MC name and code cells are filled only in per-MC mode. Otherwise
                        ' MCCode is written as 0 and the MC name cell is left as it was.
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MC).Value = itemRs.Fields("MCname").Value
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MCCode).Value = itemRs.Fields("MCCode").Value
                    Else
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MCCode).Value = 0
                    End If
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ItemCode).Value = itemRs.Fields("itemcode").Value
                    ' PCode is the item master's V37 value, and it is stored in the PartyCode
                    ' cell.
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_PartyCode).Value = itemRs.Fields("PCode").Value
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ParentGrpCode).Value = itemRs.Fields("PGCode").Value
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_P1).Value = itemRs.Fields("param1").Value
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_P2).Value = itemRs.Fields("param2").Value
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_P3).Value = itemRs.Fields("param3").Value
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_P4).Value = itemRs.Fields("param4").Value
                    KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_P5).Value = itemRs.Fields("param5").Value
                    ' rowIndex counts only the rows actually written, and the final trim depends
                    ' on it.
                    rowIndex += 1
                Else
                    ' The test is strictly greater than zero, so a row whose effective stock
                    ' exactly meets the level, giving a deficiency of 0, is left out.
                    If RCLevel - mEffectiveStock > 0 Then
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Item).Value = itemRs.Fields("iname").Value
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(itemRs.Fields("param1").Value)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(itemRs.Fields("param2").Value)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(itemRs.Fields("param3").Value)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(itemRs.Fields("param4").Value)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(itemRs.Fields("param5").Value)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Order_CrLevel).Value = KPCurrencyFormat(RCLevel, 2)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ActualStock).Value = KPCurrencyFormat(ActStock, 2)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_PendingIndent).Value = KPCurrencyFormat(pendingIndent, 2)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_PendingPurReq).Value = KPCurrencyFormat(pendingPurReq, 2)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_PendingPurOrder).Value = KPCurrencyFormat(pendingOrder, 2)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_PendingSaleOrder).Value = KPCurrencyFormat(PendingSale, 2)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_EffectiveStock).Value = KPCurrencyFormat(mEffectiveStock, 2)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(RCLevel - mEffectiveStock, 2)
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_General).Value = KPCurrencyFormat(RCLevel - mEffectiveStock, 2)

                        If ReportFilters(7) = "Y" Then
                            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MC).Value = itemRs.Fields("MCname").Value
                            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MCCode).Value = itemRs.Fields("MCCode").Value
                        Else
                            KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_MCCode).Value = 0
                        End If
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ItemCode).Value = itemRs.Fields("itemcode").Value
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_PartyCode).Value = itemRs.Fields("PCode").Value
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_ParentGrpCode).Value = itemRs.Fields("PGCode").Value
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_P1).Value = itemRs.Fields("param1").Value
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_P2).Value = itemRs.Fields("param2").Value
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_P3).Value = itemRs.Fields("param3").Value
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_P4).Value = itemRs.Fields("param4").Value
                        KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_P5).Value = itemRs.Fields("param5").Value
                        rowIndex += 1
                    End If
                End If

                ' MoveNext comes after both branches, so skipped rows still advance the recordset.
                itemRs.MoveNext()
            Loop
        End If

        ' rowIndex is 0 when nothing was written, and the grid then ends up empty.
        KpGridW1.Grid.RowCount = rowIndex

        ' Each row header shows its index plus one, so the first row is numbered 1. The column
        ' colours are set inside this loop, so when there are no rows they are not applied.
        For Each r As DataGridViewRow In KpGridW1.Grid.Rows
            r.HeaderCell.Value = String.Format("{0}", r.Index + 1)

            ' Orange marks the item, MC and parameter name columns.
            KpGridW1.Grid.Columns(GrdTag_Item).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_MC).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.BackColor = Color.Orange

            ' GreenYellow marks the reference, date, party, level and quantity columns.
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

        ' Focus lands on the General cell of the first row.
        If KpGridW1.Grid.RowCount > 0 Then
            ' The current cell is set only after the trim, so it always points at a row that
            ' really exists.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_General)
            KpGridW1.Focus()
        End If

    End Sub

#End Region

End Class
