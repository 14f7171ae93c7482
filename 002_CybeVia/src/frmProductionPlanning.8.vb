' Fills the planning grid with stock rows for items. Each row compares a chosen critical level
' (minimum, reorder or maximum) against effective stock, which is stock on hand plus pending
' quantities read from VchItemRef. loadCrLevelItemWise takes all its settings from the shared
' ReportFilters array and from the TempSelectedItem and TempSelectedMC lists, so the caller must
' fill these before calling it. For each item it reads ItemCriticalLevel and does one of two
' things: it writes one row per level record, or it sums those levels into a single row for the
' item. Either way, stock comes from GetStk_Balance, and up to four pending totals are summed by
' refcode. Rows go into KpGridW1, which grows one row ahead of each candidate; at the end it is
' trimmed to the rows kept, then styled and focused.
Partial Public Class frmProductionPlanning
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole grid on every call and returns nothing. ReportFilters slots are read as
    ''' follows: 0 to 2 pick the items; 3 to 5 pick the mccode records; 6 is the cut-off date in
    ''' dd-MM-yyyy form; 7 chooses rows per level record ("Y") or per item ("N"); 8 keeps every row
    ''' ("Y") or only rows with a positive deficiency; 9 turns pending quantities on ("Y"); 10 names
    ''' the level column to use.
    ''' </summary>
    Private Sub loadCrLevelItemWise()
        Dim m_sq As String
        Dim m_Recordset As ADODB.Recordset
        Dim m_Recordset2 As ADODB.Recordset
        Dim m_SubQuery As String
        Dim m_RowIndex As Integer
        Dim m_Qty_CrLevel As Double
        Dim m_Qty_PendingIndent As Double
        Dim m_Qty_PendingProdOrder As Double
        Dim m_Qty_PendingPOrder As Double
        Dim m_Qty_PendingSOrder As Double
        Dim m_Qty_EffectiveStock As Double
        Dim m_QueryByCompany As String
        ' Holds the result of GetStk_Balance; of that structure, only MainStkBalance is read here.
        Dim m_Qty_MST As GALRAZO.MasterService.udtStkBalance
        Dim m_Balance As Double

        Dim m_ItemBrandCode As Long

        '< BY ITEM
        m_sq = "select code ,name,parentgrp,(select m.name from master1 as m where m.code=master1.v4) as uname,V37 from master1 where b15=-1 and mastertype=6 "
        ' ReportFilters(0) selects the item scope. Any value other than these four adds no
        ' condition, so every item matching the base query is processed.
        If ReportFilters(0) = "ONE" Then
            ' MasterName2Code turns the item name in ReportFilters(2) into a code, using 6, the
            ' same mastertype as the base query.
            m_sq = m_sq & " and code = " & GlobalConstant.C_MS.MasterName2Code(ReportFilters(2), 6, 0) & " "
        ElseIf ReportFilters(0) = "GROUP" Then
            ' "-1)" is appended directly after the text from getItemGrp, so that text must either
            ' end with a comma or be empty for the IN list to parse.
            m_sq = m_sq & " and parentgrp in (" & getItemGrp(ReportFilters(1)) & "-1)"
        ElseIf ReportFilters(0) = "SELECTED" Then
            ' TempSelectedItem is spliced in verbatim, so it must already be a comma-separated
            ' list of numeric item codes.
            m_sq = m_sq & " and code in (" & TempSelectedItem & ") "
        ElseIf ReportFilters(0) = "CATEGORY" Then
            ' Category scope matches items through mastercategory, whose category code comes from
            ' the name in ReportFilters(2) looked up with 121.
            m_sq = m_sq & " and code in (select mastercode from mastercategory where  catecode = " & GlobalConstant.C_MS.MasterName2Code(ReportFilters(2), 121, 0) & ")"
        End If
        ' Items are read in name order, so grid rows come out alphabetically by item, and within
        ' an item in the order the level records are returned.
        m_sq = m_sq & "Order by name"
        m_Recordset = New ADODB.Recordset
        m_Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn(m_sq, 1)
        ' Clears tmpMinMaxLevel before the report is rebuilt.
        Call GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from tmpMinMaxLevel", 1)
        m_ItemBrandCode = -999999999999999
        m_Balance = 0
        m_Qty_PendingIndent = 0
        m_Qty_PendingProdOrder = 0
        m_Qty_PendingPOrder = 0
        m_Qty_PendingSOrder = 0
        m_Qty_EffectiveStock = 0
        m_Qty_CrLevel = 0
        m_RowIndex = 0
        ' Setting RowCount and then 0 empties the grid. From here on, rows are added one at a time
        ' just before each candidate row is judged.
        KpGridW1.Grid.RowCount = m_Recordset.RecordCount + 1
        KpGridW1.Grid.RowCount = 0
        ' With no items the loop is skipped, RowCount ends at 0 and the styling and focus steps
        ' below do nothing.
        If m_Recordset.RecordCount > 0 Then
            Do While Not m_Recordset.EOF
                ' All per-item totals restart at zero. This matters most in item mode
                ' (ReportFilters(7) = "N"), where m_Qty_CrLevel is summed across the item's level
                ' records.
                m_Balance = 0
                m_Qty_PendingIndent = 0
                m_Qty_PendingProdOrder = 0
                m_Qty_PendingPOrder = 0
                m_Qty_PendingSOrder = 0
                m_Qty_EffectiveStock = 0
                m_Qty_CrLevel = 0
                ' Level records for the current item, one per mccode, with that mccode's name
                ' attached as Mname for display.
                m_SubQuery = "select code,mccode,minqty,MaxQty,ReOrdQty, (select Name from master1 where code=ItemCriticalLevel.mccode) as Mname from ItemCriticalLevel  where code=" & m_Recordset.Fields("Code").Value & ""

                ' ReportFilters(3) narrows the mccode records, using the name in ReportFilters(5)
                ' looked up with 11. Values other than the three handled leave every mccode of the
                ' item.
                If ReportFilters(3) = "ONE" Then
                    m_SubQuery = m_SubQuery & " and mccode = " & GlobalConstant.C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "

                ElseIf ReportFilters(3) = "GROUP" Then
                    ' Same IN-list pattern as the item group filter: "-1))" follows the getMCGrp
                    ' text directly.
                    m_SubQuery = m_SubQuery & " and mccode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
                ElseIf ReportFilters(3) = "SELECTED" Then
                    ' TempSelectedMC must be a comma-separated list of numeric codes, because it
                    ' is spliced in as it stands.
                    m_SubQuery = m_SubQuery & " and mccode in (" & TempSelectedMC & ") "
                End If

                m_Recordset2 = New ADODB.Recordset
                m_Recordset2 = GlobalConstant.C_EQ.RunSqlQueryReturn(m_SubQuery, 1)
                If m_Recordset2.RecordCount > 0 Then
                    Do While Not m_Recordset2.EOF
                        ' "Y" writes one row per level record. Any other value only adds the
                        ' record's level into m_Qty_CrLevel, which is later used by the item row
                        ' below.
                        If ReportFilters(7) = "Y" Then
                            ' A grid row is added before we know whether it will be kept. If it is
                            ' rejected, m_RowIndex does not advance, so the next candidate
                            ' overwrites it; the final RowCount assignment drops the spare row.
                            KpGridW1.Grid.RowCount = KpGridW1.Grid.RowCount + 1
                            ' Each level record is an independent row, so every total is cleared
                            ' again here rather than carried over from the previous mccode.
                            m_Balance = 0
                            m_Qty_PendingIndent = 0
                            m_Qty_PendingProdOrder = 0
                            m_Qty_PendingPOrder = 0
                            m_Qty_PendingSOrder = 0
                            m_Qty_EffectiveStock = 0
                            m_Qty_CrLevel = 0


                            ' Only one of these three tests can match. If ReportFilters(10) holds
                            ' any other text, the level stays 0 and the deficiency is simply minus
                            ' the effective stock.
                            If ReportFilters(10) = "Minimum" Then
                                m_Qty_CrLevel = m_Recordset2.Fields("minqty").Value
                            End If

                            If ReportFilters(10) = "Reorder" Then
                                m_Qty_CrLevel = m_Recordset2.Fields("ReOrdQty").Value
                            End If

                            If ReportFilters(10) = "Maximum" Then
                                m_Qty_CrLevel = m_Recordset2.Fields("MaxQty").Value
                            End If

                            ' Without "Y" in ReportFilters(9), all four pending totals stay 0, so
                            ' effective stock equals the stock balance.
                            If ReportFilters(9) = "Y" Then

                                ' For each refcode, mqty sums this item's Method 1 rows and aqty
                                ' sums its Method 2 rows with the same refcode. The aqty subquery
                                ' is limited only by item, Method and refcode, not by vchtype,
                                ' mccode or date. The two are added: for example, mqty 100 and
                                ' aqty -60 give 40 for that refcode.
                                m_QueryByCompany = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & m_Recordset.Fields("code").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & m_Recordset.Fields("code").Value & " and vchtype=13 and Method =1  "

                                ' In row mode the pending rows are limited to the mccode of the
                                ' current level record.
                                m_QueryByCompany = m_QueryByCompany & " and MCCode = " & m_Recordset2.Fields("mccode").Value & " "
                                ' ParseExact throws FormatException unless ReportFilters(6) is
                                ' exactly dd-MM-yyyy. The parsed date is turned back into a string
                                ' in the current culture before getLongDate converts it to the
                                ' stored date form, and only rows dated on or before it count.
                                m_QueryByCompany = m_QueryByCompany & " and dated <= " & GlobalConstant.C_MS.getLongDate(CStr(DateTime.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  group by refcode"
                                Dim m_Recordset6 As ADODB.Recordset
                                m_Recordset6 = New ADODB.Recordset
                                m_Recordset6 = GlobalConstant.C_EQ.RunSqlQueryReturn(m_QueryByCompany, 1)
                                If m_Recordset6.RecordCount > 0 Then
                                    ' A SUM over no rows returns NULL, so each part is left at 0
                                    ' when it is DBNull instead of failing the Double assignment.
                                    Do While Not m_Recordset6.EOF
                                        Dim m_TmpQty As Double
                                        Dim m_TmpAQty As Double
                                        m_TmpQty = 0
                                        m_TmpAQty = 0
                                        If Not IsDBNull(m_Recordset6.Fields("mqty").Value) Then
                                            m_TmpQty = m_Recordset6.Fields("mqty").Value
                                        End If
                                        If Not IsDBNull(m_Recordset6.Fields("aqty").Value) Then
                                            m_TmpAQty = m_Recordset6.Fields("aqty").Value
                                        End If
                                        ' The refcode totals are summed into the pending
                                        ' purchase-order figure, which later adds to effective
                                        ' stock.
                                        m_Qty_PendingPOrder = m_Qty_PendingPOrder + m_TmpQty + m_TmpAQty
                                        m_Recordset6.MoveNext()
                                    Loop
                                End If
                                Dim m_QueryBy33 As String
                                ' Same refcode pattern for vchtype 12. This total goes to
                                ' m_Qty_PendingSOrder, the only pending figure subtracted from
                                ' effective stock.
                                m_QueryBy33 = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & m_Recordset.Fields("code").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & m_Recordset.Fields("code").Value & " and vchtype=12 and Method =1  "
                                m_QueryBy33 = m_QueryBy33 & " and MCCode = " & m_Recordset2.Fields("mccode").Value & " "
                                m_QueryBy33 = m_QueryBy33 & " and dated <= " & GlobalConstant.C_MS.getLongDate(CStr(DateTime.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  group by refcode"
                                Dim m_Recordset7 As ADODB.Recordset
                                m_Recordset7 = New ADODB.Recordset
                                m_Recordset7 = GlobalConstant.C_EQ.RunSqlQueryReturn(m_QueryBy33, 1)
                                If m_Recordset7.RecordCount > 0 Then
                                    Do While Not m_Recordset7.EOF
                                        Dim m_TmpQty As Double
                                        Dim m_TmpAQty As Double
                                        m_TmpQty = 0
                                        m_TmpAQty = 0
                                        If Not IsDBNull(m_Recordset7.Fields("mqty").Value) Then
                                            m_TmpQty = m_Recordset7.Fields("mqty").Value
                                        End If
                                        If Not IsDBNull(m_Recordset7.Fields("aqty").Value) Then
                                            m_TmpAQty = m_Recordset7.Fields("aqty").Value
                                        End If
                                        m_Qty_PendingSOrder = m_Qty_PendingSOrder + m_TmpQty + m_TmpAQty
                                        m_Recordset7.MoveNext()
                                    Loop
                                End If
                                Dim m_QueryBy8 As String
                                ' Same pattern restricted to vchtype 31 with rectype 37; the total
                                ' feeds m_Qty_PendingIndent.
                                m_QueryBy8 = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & m_Recordset.Fields("code").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & m_Recordset.Fields("code").Value & " and vchtype=31 and Method =1 and rectype=37  "
                                m_QueryBy8 = m_QueryBy8 & " and MCCode = " & m_Recordset2.Fields("mccode").Value & " "
                                m_QueryBy8 = m_QueryBy8 & " and dated <= " & GlobalConstant.C_MS.getLongDate(CStr(DateTime.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  group by refcode"
                                Dim m_Recordset8 As ADODB.Recordset
                                m_Recordset8 = New ADODB.Recordset
                                m_Recordset8 = GlobalConstant.C_EQ.RunSqlQueryReturn(m_QueryBy8, 1)
                                If m_Recordset8.RecordCount > 0 Then
                                    Do While Not m_Recordset8.EOF
                                        Dim m_TmpQty As Double
                                        Dim m_TmpAQty As Double
                                        m_TmpQty = 0
                                        m_TmpAQty = 0
                                        If Not IsDBNull(m_Recordset8.Fields("mqty").Value) Then
                                            m_TmpQty = m_Recordset8.Fields("mqty").Value
                                        End If
                                        If Not IsDBNull(m_Recordset8.Fields("aqty").Value) Then
                                            m_TmpAQty = m_Recordset8.Fields("aqty").Value
                                        End If
                                        m_Qty_PendingIndent = m_Qty_PendingIndent + m_TmpQty + m_TmpAQty
                                        m_Recordset8.MoveNext()
                                    Loop
                                End If
                                Dim m_QueryBy8A As String
                                ' vchtype 31 with rectype 38 instead; the total feeds
                                ' m_Qty_PendingProdOrder.
                                m_QueryBy8A = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & m_Recordset.Fields("code").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & m_Recordset.Fields("code").Value & " and vchtype=31 and Method =1 and rectype=38 "
                                m_QueryBy8A = m_QueryBy8A & " and MCCode = " & m_Recordset2.Fields("mccode").Value & " "
                                m_QueryBy8A = m_QueryBy8A & " and dated <= " & GlobalConstant.C_MS.getLongDate(CStr(DateTime.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  group by refcode"
                                Dim m_Recordset8A As ADODB.Recordset
                                m_Recordset8A = New ADODB.Recordset
                                m_Recordset8A = GlobalConstant.C_EQ.RunSqlQueryReturn(m_QueryBy8A, 1)
                                If m_Recordset8A.RecordCount > 0 Then
                                    Do While Not m_Recordset8A.EOF

                                        Dim m_TmpQty As Double
                                        Dim m_TmpAQty As Double
                                        m_TmpQty = 0
                                        m_TmpAQty = 0
                                        If Not IsDBNull(m_Recordset8A.Fields("mqty").Value) Then
                                            m_TmpQty = m_Recordset8A.Fields("mqty").Value
                                        End If
                                        If Not IsDBNull(m_Recordset8A.Fields("aqty").Value) Then
                                            m_TmpAQty = m_Recordset8A.Fields("aqty").Value
                                        End If

                                        m_Qty_PendingProdOrder = m_Qty_PendingProdOrder + m_TmpQty + m_TmpAQty
                                        m_Recordset8A.MoveNext()
                                    Loop
                                End If

                            End If

                            ' Stock balance for this item and mccode as of the raw
                            ' ReportFilters(6) string; only MainStkBalance is added into
                            ' m_Balance.
                            m_Qty_MST = GlobalConstant.C_MS.GetStk_Balance(m_Recordset.Fields("code").Value, m_Recordset2.Fields("mccode").Value, ReportFilters(6), 0, 0, 0, False, 0)
                            m_Balance = m_Balance + m_Qty_MST.MainStkBalance
                            ' Pending figures whose grid columns are hidden are zeroed, so
                            ' effective stock only includes the quantities the user can see. Note
                            ' that the PendingPurReq column controls m_Qty_PendingProdOrder.
                            If Not KpGridW1.Grid.Columns(GrdTag_PendingIndent).Visible Then
                                m_Qty_PendingIndent = 0
                            End If

                            If Not KpGridW1.Grid.Columns(GrdTag_PendingPurReq).Visible Then
                                m_Qty_PendingProdOrder = 0
                            End If

                            If Not KpGridW1.Grid.Columns(GrdTag_PendingPurOrder).Visible Then
                                m_Qty_PendingPOrder = 0
                            End If
                            If Not KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Visible Then
                                m_Qty_PendingSOrder = 0
                            End If

                            ' Example: balance 50, purchase 20, indent 5, production 0, sale 30
                            ' gives 50 + 20 + 5 + 0 - 30 = 45. With a level of 60, the deficiency
                            ' is 15.
                            m_Qty_EffectiveStock = m_Balance + m_Qty_PendingPOrder + m_Qty_PendingIndent + m_Qty_PendingProdOrder - m_Qty_PendingSOrder

                            ' "Y" keeps every candidate row. Otherwise a row is written only when
                            ' the level exceeds effective stock.
                            If ReportFilters(8) = "Y" Then

                                ' Values are written into the row at m_RowIndex, which is always
                                ' the last row added or an earlier rejected one, so it is within
                                ' RowCount.
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_Item).Value = m_Recordset.Fields("name").Value
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_MC).Value = m_Recordset2.Fields("Mname").Value
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_Order_CrLevel).Value = KPCurrencyFormat(m_Qty_CrLevel, 2)
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_ActualStock).Value = KPCurrencyFormat(m_Balance, 2)
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PendingIndent).Value = KPCurrencyFormat(m_Qty_PendingIndent, 2)
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PendingPurReq).Value = KPCurrencyFormat(m_Qty_PendingProdOrder, 2)
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PendingPurOrder).Value = KPCurrencyFormat(m_Qty_PendingPOrder, 2)
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PendingSaleOrder).Value = KPCurrencyFormat(m_Qty_PendingSOrder, 2)
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_EffectiveStock).Value = KPCurrencyFormat(m_Qty_EffectiveStock, 2)
                                ' Defficiency and General both receive level minus effective
                                ' stock, formatted to 2 places. General is also the column that
                                ' gets focus at the end.
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(m_Qty_CrLevel - m_Qty_EffectiveStock, 2)
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_General).Value = KPCurrencyFormat(m_Qty_CrLevel - m_Qty_EffectiveStock, 2)
                                ' Raw codes are stored alongside the display text so later actions
                                ' on a row can find its item, party, group and mccode without
                                ' another lookup.
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_ItemCode).Value = m_Recordset.Fields("code").Value
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PartyCode).Value = m_Recordset.Fields("V37").Value
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_ParentGrpCode).Value = m_Recordset.Fields("parentgrp").Value
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_MCCode).Value = m_Recordset2.Fields("mccode").Value
                                ' The five P columns start empty on every written row.
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P1).Value = ""
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P2).Value = ""
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P3).Value = ""
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P4).Value = ""
                                KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P5).Value = ""
                                ' Only a written row advances the index; a rejected row stays at
                                ' the end and is reused.
                                m_RowIndex = m_RowIndex + 1
                            Else
                                ' The test is strictly greater than zero. A level of 45 against
                                ' effective stock of 45 is not shown, while 46 against 45 is shown
                                ' with a deficiency of 1.
                                If (m_Qty_CrLevel - m_Qty_EffectiveStock > 0) Then

                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_Item).Value = m_Recordset.Fields("name").Value
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_MC).Value = m_Recordset2.Fields("Mname").Value
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_Order_CrLevel).Value = KPCurrencyFormat(m_Qty_CrLevel, 2)
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_ActualStock).Value = KPCurrencyFormat(m_Balance, 2)
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PendingIndent).Value = KPCurrencyFormat(m_Qty_PendingIndent, 2)
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PendingPurReq).Value = KPCurrencyFormat(m_Qty_PendingProdOrder, 2)
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PendingPurOrder).Value = KPCurrencyFormat(m_Qty_PendingPOrder, 2)
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PendingSaleOrder).Value = KPCurrencyFormat(m_Qty_PendingSOrder, 2)
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_EffectiveStock).Value = KPCurrencyFormat(m_Qty_EffectiveStock, 2)
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(m_Qty_CrLevel - m_Qty_EffectiveStock, 2)
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_General).Value = KPCurrencyFormat(m_Qty_CrLevel - m_Qty_EffectiveStock, 2)
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_ItemCode).Value = m_Recordset.Fields("code").Value
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PartyCode).Value = m_Recordset.Fields("V37").Value
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_ParentGrpCode).Value = m_Recordset.Fields("parentgrp").Value
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_MCCode).Value = m_Recordset2.Fields("mccode").Value
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P1).Value = ""
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P2).Value = ""
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P3).Value = ""
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P4).Value = ""
                                    KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P5).Value = ""
                                    m_RowIndex = m_RowIndex + 1
                                End If
                            End If

                        Else
                            ' Item mode: levels are summed over every matching level record. For
                            ' example, minqty 10 and 15 on two mccodes give 25 for the item row.
                            If ReportFilters(10) = "Minimum" Then
                                m_Qty_CrLevel = m_Qty_CrLevel + m_Recordset2.Fields("minqty").Value
                            End If

                            If ReportFilters(10) = "Reorder" Then
                                m_Qty_CrLevel = m_Qty_CrLevel + m_Recordset2.Fields("ReOrdQty").Value
                            End If

                            If ReportFilters(10) = "Maximum" Then
                                m_Qty_CrLevel = m_Qty_CrLevel + m_Recordset2.Fields("MaxQty").Value
                            End If
                        End If

                        m_Recordset2.MoveNext()
                    Loop
                End If

                ' The single item row is built only for "N". With any value other than "Y" or "N",
                ' no item ever produces a row. In "N" mode the row is built even when the item has
                ' no level records, in which case the level is 0.
                If ReportFilters(7) = "N" Then
                    ' As in row mode, the row is added first and is overwritten or trimmed if it
                    ' is rejected.
                    KpGridW1.Grid.RowCount = KpGridW1.Grid.RowCount + 1

                    If ReportFilters(9) = "Y" Then

                        Dim m_Query As String
                        ' In item mode the pending queries do not pin one mccode. They reuse the
                        ' mccode scope from ReportFilters(3), so without a scope every mccode's
                        ' rows count.
                        m_Query = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & m_Recordset.Fields("code").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & m_Recordset.Fields("code").Value & " and vchtype=13 and Method =1  "
                        If ReportFilters(3) = "ONE" Then
                            m_Query = m_Query & " and MCCode = " & GlobalConstant.C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "
                        ElseIf ReportFilters(3) = "GROUP" Then
                            m_Query = m_Query & " and MCCode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
                        ElseIf ReportFilters(3) = "SELECTED" Then
                            m_Query = m_Query & " and MCCode in (" & TempSelectedMC & ") "
                        End If
                        ' Same cut-off date and refcode grouping as in row mode, so the two modes
                        ' differ only in which mccode rows are included.
                        m_Query = m_Query & " and dated <= " & GlobalConstant.C_MS.getLongDate(CStr(DateTime.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  group by refcode"
                        Dim m_Recordset6 As ADODB.Recordset
                        m_Recordset6 = New ADODB.Recordset
                        m_Recordset6 = GlobalConstant.C_EQ.RunSqlQueryReturn(m_Query, 1)
                        If m_Recordset6.RecordCount > 0 Then
                            Do While Not m_Recordset6.EOF
                                Dim m_TmpQty As Double
                                Dim m_TmpAQty As Double
                                m_TmpQty = 0
                                m_TmpAQty = 0
                                If Not IsDBNull(m_Recordset6.Fields("mqty").Value) Then
                                    m_TmpQty = m_Recordset6.Fields("mqty").Value
                                End If
                                If Not IsDBNull(m_Recordset6.Fields("aqty").Value) Then
                                    m_TmpAQty = m_Recordset6.Fields("aqty").Value
                                End If
                                m_Qty_PendingPOrder = m_Qty_PendingPOrder + m_TmpQty + m_TmpAQty
                                m_Recordset6.MoveNext()
                            Loop
                        End If

                        ' Item-level version of the vchtype 12 total, subtracted from effective
                        ' stock later.
                        Dim m_Query33 As String
                        m_Query33 = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & m_Recordset.Fields("code").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & m_Recordset.Fields("code").Value & " and vchtype=12 and Method =1  "
                        If ReportFilters(3) = "ONE" Then
                            m_Query33 = m_Query33 & " and MCCode = " & GlobalConstant.C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "
                        ElseIf ReportFilters(3) = "GROUP" Then
                            m_Query33 = m_Query33 & " and MCCode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
                        ElseIf ReportFilters(3) = "SELECTED" Then
                            m_Query33 = m_Query33 & " and MCCode in (" & TempSelectedMC & ") "
                        End If
                        m_Query33 = m_Query33 & " and dated <= " & GlobalConstant.C_MS.getLongDate(CStr(DateTime.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  group by refcode"
                        Dim m_Recordset7 As ADODB.Recordset
                        m_Recordset7 = New ADODB.Recordset
                        m_Recordset7 = GlobalConstant.C_EQ.RunSqlQueryReturn(m_Query33, 1)
                        If m_Recordset7.RecordCount > 0 Then
                            Do While Not m_Recordset7.EOF
                                Dim m_TmpQty As Double
                                Dim m_TmpAQty As Double
                                m_TmpQty = 0
                                m_TmpAQty = 0
                                If Not IsDBNull(m_Recordset7.Fields("mqty").Value) Then
                                    m_TmpQty = m_Recordset7.Fields("mqty").Value
                                End If
                                If Not IsDBNull(m_Recordset7.Fields("aqty").Value) Then
                                    m_TmpAQty = m_Recordset7.Fields("aqty").Value
                                End If
                                m_Qty_PendingSOrder = m_Qty_PendingSOrder + m_TmpQty + m_TmpAQty
                                m_Recordset7.MoveNext()
                            Loop
                        End If
                        ' Item-level version of the vchtype 31 rectype 37 total.
                        Dim m_Query8 As String
                        m_Query8 = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & m_Recordset.Fields("code").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & m_Recordset.Fields("code").Value & " and vchtype=31 and Method =1 and rectype=37  "
                        If ReportFilters(3) = "ONE" Then
                            m_Query8 = m_Query8 & " and MCCode = " & GlobalConstant.C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "
                        ElseIf ReportFilters(3) = "GROUP" Then
                            m_Query8 = m_Query8 & " and MCCode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
                        ElseIf ReportFilters(3) = "SELECTED" Then
                            m_Query8 = m_Query8 & " and MCCode in (" & TempSelectedMC & ") "
                        End If
                        m_Query8 = m_Query8 & " and dated <= " & GlobalConstant.C_MS.getLongDate(CStr(DateTime.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  group by refcode"
                        Dim m_Recordset8 As ADODB.Recordset
                        m_Recordset8 = New ADODB.Recordset
                        m_Recordset8 = GlobalConstant.C_EQ.RunSqlQueryReturn(m_Query8, 1)
                        If m_Recordset8.RecordCount > 0 Then
                            Do While Not m_Recordset8.EOF
                                Dim m_TmpQty As Double
                                Dim m_TmpAQty As Double
                                m_TmpQty = 0
                                m_TmpAQty = 0
                                If Not IsDBNull(m_Recordset8.Fields("mqty").Value) Then
                                    m_TmpQty = m_Recordset8.Fields("mqty").Value
                                End If
                                If Not IsDBNull(m_Recordset8.Fields("aqty").Value) Then
                                    m_TmpAQty = m_Recordset8.Fields("aqty").Value
                                End If
                                m_Qty_PendingIndent = m_Qty_PendingIndent + m_TmpQty + m_TmpAQty
                                m_Recordset8.MoveNext()
                            Loop
                        End If

                        ' Item-level version of the vchtype 31 rectype 38 total.
                        Dim m_Query8A As String
                        m_Query8A = "select refcode,sum(mainqty) as mqty,(select sum(mainqty) from VchItemRef as m where m.ItemCode =" & m_Recordset.Fields("code").Value & " and m.Method =2 and m.refcode=VchItemRef.refcode) as aqty from VchItemRef  where ItemCode =" & m_Recordset.Fields("code").Value & " and vchtype=31 and Method =1 and rectype=38 "
                        If ReportFilters(3) = "ONE" Then
                            m_Query8A = m_Query8A & " and MCCode = " & GlobalConstant.C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "
                        ElseIf ReportFilters(3) = "GROUP" Then
                            m_Query8A = m_Query8A & " and MCCode  in (select code from master1 where parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1))"
                        ElseIf ReportFilters(3) = "SELECTED" Then
                            m_Query8A = m_Query8A & " and MCCode in (" & TempSelectedMC & ") "
                        End If
                        m_Query8A = m_Query8A & " and dated <= " & GlobalConstant.C_MS.getLongDate(CStr(DateTime.ParseExact(ReportFilters(6), "dd-MM-yyyy", Nothing))) & "  group by refcode"
                        Dim m_Recordset8A As ADODB.Recordset
                        m_Recordset8A = New ADODB.Recordset
                        m_Recordset8A = GlobalConstant.C_EQ.RunSqlQueryReturn(m_Query8A, 1)
                        If m_Recordset8A.RecordCount > 0 Then
                            Do While Not m_Recordset8A.EOF

                                Dim m_TmpQty As Double
                                Dim m_TmpAQty As Double
                                m_TmpQty = 0
                                m_TmpAQty = 0
                                If Not IsDBNull(m_Recordset8A.Fields("mqty").Value) Then
                                    m_TmpQty = m_Recordset8A.Fields("mqty").Value
                                End If
                                If Not IsDBNull(m_Recordset8A.Fields("aqty").Value) Then
                                    m_TmpAQty = m_Recordset8A.Fields("aqty").Value
                                End If


                                m_Qty_PendingProdOrder = m_Qty_PendingProdOrder + m_TmpQty + m_TmpAQty
                                m_Recordset8A.MoveNext()
                            Loop
                        End If

                    End If
                    ' In item mode the balance is summed over every mastertype 11 record in the
                    ' mccode scope, not only those with level records. So an item can show stock
                    ' for mccodes that contribute no level.
                    m_Balance = 0
                    m_SubQuery = " Select code from master1 where mastertype=11"
                    If ReportFilters(3) = "ONE" Then
                        m_SubQuery = m_SubQuery & " and code = " & GlobalConstant.C_MS.MasterName2Code(ReportFilters(5), 11, 0) & " "

                    ElseIf ReportFilters(3) = "GROUP" Then
                        m_SubQuery = m_SubQuery & " and parentgrp in (" & getMCGrp(ReportFilters(4)) & "-1)"
                    ElseIf ReportFilters(3) = "SELECTED" Then
                        m_SubQuery = m_SubQuery & " and code in (" & TempSelectedMC & ") "
                    End If
                    ' The ordering has no effect on the sum; the rows are only added together.
                    m_SubQuery = m_SubQuery & " order by name"
                    Dim m_Recordset1 As ADODB.Recordset
                    m_Recordset1 = New ADODB.Recordset
                    m_Recordset1 = GlobalConstant.C_EQ.RunSqlQueryReturn(m_SubQuery, 1)
                    If m_Recordset1.RecordCount > 0 Then
                        Do While Not m_Recordset1.EOF
                            ' Each scoped mccode contributes its main stock balance for this item
                            ' as of ReportFilters(6).
                            m_Qty_MST = GlobalConstant.C_MS.GetStk_Balance(m_Recordset.Fields("code").Value, m_Recordset1.Fields("Code").Value, ReportFilters(6), 0, 0, 0, False, 0)
                            m_Balance = m_Balance + m_Qty_MST.MainStkBalance
                            m_Recordset1.MoveNext()
                        Loop
                    End If

                    ' Same visibility rule as in row mode: hidden pending columns contribute
                    ' nothing to effective stock.
                    If Not KpGridW1.Grid.Columns(GrdTag_PendingIndent).Visible Then
                        m_Qty_PendingIndent = 0
                    End If

                    If Not KpGridW1.Grid.Columns(GrdTag_PendingPurReq).Visible Then
                        m_Qty_PendingProdOrder = 0
                    End If

                    If Not KpGridW1.Grid.Columns(GrdTag_PendingPurOrder).Visible Then
                        m_Qty_PendingPOrder = 0
                    End If
                    If Not KpGridW1.Grid.Columns(GrdTag_PendingSaleOrder).Visible Then
                        m_Qty_PendingSOrder = 0
                    End If
                    ' Same formula as in row mode, now using the summed level, the summed balance
                    ' and the scoped pending totals.
                    m_Qty_EffectiveStock = m_Balance + m_Qty_PendingPOrder + m_Qty_PendingIndent + m_Qty_PendingProdOrder - m_Qty_PendingSOrder

                    ' Same keep-all versus deficiency-only choice as in row mode. The MC cell is
                    ' left unset because the row covers several mccodes.
                    If ReportFilters(8) = "Y" Then

                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_Item).Value = m_Recordset.Fields("name").Value
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_Order_CrLevel).Value = KPCurrencyFormat(m_Qty_CrLevel, 2)
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_ActualStock).Value = KPCurrencyFormat(m_Balance, 2)
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PendingIndent).Value = KPCurrencyFormat(m_Qty_PendingIndent, 2)
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PendingPurReq).Value = KPCurrencyFormat(m_Qty_PendingProdOrder, 2)
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PendingPurOrder).Value = KPCurrencyFormat(m_Qty_PendingPOrder, 2)
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PendingSaleOrder).Value = KPCurrencyFormat(m_Qty_PendingSOrder, 2)
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_EffectiveStock).Value = KPCurrencyFormat(m_Qty_EffectiveStock, 2)
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(m_Qty_CrLevel - m_Qty_EffectiveStock, 2)
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_General).Value = KPCurrencyFormat(m_Qty_CrLevel - m_Qty_EffectiveStock, 2)
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_ItemCode).Value = m_Recordset.Fields("code").Value
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PartyCode).Value = m_Recordset.Fields("V37").Value
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_ParentGrpCode).Value = m_Recordset.Fields("parentgrp").Value
                        ' An MCCode of 0 marks the row as an item-level total rather than one tied
                        ' to a specific mccode.
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_MCCode).Value = 0
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P1).Value = ""
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P2).Value = ""
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P3).Value = ""
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P4).Value = ""
                        KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P5).Value = ""
                        m_RowIndex = m_RowIndex + 1
                    Else
                        ' Same strict positive-deficiency test for the item row.
                        If (m_Qty_CrLevel - m_Qty_EffectiveStock > 0) Then

                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_Item).Value = m_Recordset.Fields("name").Value
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_Order_CrLevel).Value = KPCurrencyFormat(m_Qty_CrLevel, 2)
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_ActualStock).Value = KPCurrencyFormat(m_Balance, 2)
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PendingIndent).Value = KPCurrencyFormat(m_Qty_PendingIndent, 2)
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PendingPurReq).Value = KPCurrencyFormat(m_Qty_PendingProdOrder, 2)
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PendingPurOrder).Value = KPCurrencyFormat(m_Qty_PendingPOrder, 2)
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PendingSaleOrder).Value = KPCurrencyFormat(m_Qty_PendingSOrder, 2)
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_EffectiveStock).Value = KPCurrencyFormat(m_Qty_EffectiveStock, 2)
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_Defficiency).Value = KPCurrencyFormat(m_Qty_CrLevel - m_Qty_EffectiveStock, 2)
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_General).Value = KPCurrencyFormat(m_Qty_CrLevel - m_Qty_EffectiveStock, 2)
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_ItemCode).Value = m_Recordset.Fields("code").Value
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_PartyCode).Value = m_Recordset.Fields("V37").Value
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_ParentGrpCode).Value = m_Recordset.Fields("parentgrp").Value
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_MCCode).Value = 0
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P1).Value = ""
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P2).Value = ""
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P3).Value = ""
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P4).Value = ""
                            KpGridW1.Grid.Rows(m_RowIndex).Cells(GrdTag_P5).Value = ""
                            ' The index advances only when the item row is kept.
                            m_RowIndex = m_RowIndex + 1
                        End If

                    End If
                End If
                ' Moves to the next item. Its totals are cleared at the top of the loop.
                m_Recordset.MoveNext()
            Loop


        End If

        ' Drops any trailing rejected row. For example, three candidate rows with two kept leave
        ' RowCount at 3 before this and 2 after.
        KpGridW1.Grid.RowCount = m_RowIndex

        ' Row headers are numbered from 1 in display order.
        For Each dgvRow As DataGridViewRow In KpGridW1.Grid.Rows
            dgvRow.HeaderCell.Value = String.Format("{0}", dgvRow.Index + 1)

            ' Column default styles are set inside the row loop, so the colours are applied only
            ' when at least one row exists. Item, MC and parameter columns are orange.
            KpGridW1.Grid.Columns(GrdTag_Item).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_MC).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.BackColor = Color.Orange
            KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.BackColor = Color.Orange


            ' Reference, voucher, date, party and all quantity columns are green-yellow.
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

        ' Rows(0) exists only when at least one row was kept. The cursor is placed on its General
        ' cell, and the grid control takes focus.
        If KpGridW1.Grid.RowCount > 0 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(GrdTag_General)
            KpGridW1.Focus()
        End If

    End Sub

End Class
