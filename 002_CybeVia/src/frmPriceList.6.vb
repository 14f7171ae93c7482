' Fills the item-wise price list grid from item master rows (mastertype 6 in master1). Grid_Load
' picks its scope from the text of LstItemRange1: every item, one item matched by name or alias,
' or the items of one group. Each branch clears the grid, runs its query through
' C_EQ.RunSqlQueryReturn, sizes the grid to the record count, and then walks the recordset,
' writing one row per record. Sale and purchase prices are chosen per item from three columns,
' using the codes in V16 and V17. Only the "All" branch reads self-evaluation and minimum sale
' prices; the other branches write zero there.
Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

    ''**************************************************** '' 
    ''***************** Grid  Function ******************** '' 
    ''**************************************************** ''  
    Private Sub Grid_Load()
        ' The range text is compared exactly, so any value other than "All", "One" or "Group"
        ' leaves the grid as it was.
        If LstItemRange1.TextBox1.Text = "All" Then

            ' Clearing first removes rows from an earlier load, so a query that returns nothing
            ' leaves an empty grid.
            GridItemWise.Grid.RowCount = 0
            ' Only this query also reads V28–V30 and V31, which feed the minimum sale price and
            ' self-evaluation columns.
            Dim StrItemSelect As String = "select code,name,parentgrp,v25,V16,V19,V20,V21,V17,V22,V23,V24,V31,V28,V29,V30 from master1 where  mastertype=6 order by name"
            Dim RsItemSelect As New ADODB.Recordset
            RsItemSelect = C_EQ.RunSqlQueryReturn(StrItemSelect, 1)
            If RsItemSelect.RecordCount > 0 Then
                ' Rows are created ahead of time from RecordCount and then filled by index I, so
                ' the loop relies on that count matching the number of records it visits.
                GridItemWise.Grid.RowCount = RsItemSelect.RecordCount
                Dim I As Integer = 0
                Do While RsItemSelect.EOF = False
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_ItemName).Value = RsItemSelect.Fields("name").Value
                    ' CDbl converts the field before KPCurrencyFormat gets two decimal places, so
                    ' a value that can't become a Double stops the load here.
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_MRP).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("v25").Value), 2)
                    ' V16 selects both the sale price and its matching minimum: 0 gives V19 and
                    ' V28, 1 gives V20 and V29, and 2 gives V21 and V30. For example, V16 = 1 with
                    ' V20 = 150 and V29 = 120 shows 150 and 120, each to two decimals. Any other
                    ' V16 value writes neither cell, so both stay blank.
                    If RsItemSelect.Fields("V16").Value = 0 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V19").Value), 2)
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_MinSalesPrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V28").Value), 2)
                    ElseIf RsItemSelect.Fields("V16").Value = 1 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V20").Value), 2)
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_MinSalesPrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V29").Value), 2)
                    ElseIf RsItemSelect.Fields("V16").Value = 2 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V21").Value), 2)
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_MinSalesPrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V30").Value), 2)
                    End If
                    ' V17 selects the purchase price in the same way: 0 gives V22, 1 gives V23 and
                    ' 2 gives V24. Any other value leaves the cell blank.
                    If RsItemSelect.Fields("V17").Value = 0 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V22").Value), 2)
                    ElseIf RsItemSelect.Fields("V17").Value = 1 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V23").Value), 2)
                    ElseIf RsItemSelect.Fields("V17").Value = 2 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V24").Value), 2)
                    End If
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_SelfEvaluationPrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V31").Value), 2)
                    ' The discount, markup, notional and commission columns start at zero for
                    ' every item and are never read from the database here.
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_CompoundDiscount).Value = 0
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_CompoundMarkup).Value = 0
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_NotionalField).Value = KPCurrencyFormat(CDbl(0), 2)
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_Commission).Value = 0
                    ' Code and parent group are stored beside the display name, so each row still
                    ' carries the identity of its master record.
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_ItemCode).Value = RsItemSelect.Fields("code").Value
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_ItemGrp).Value = RsItemSelect.Fields("parentgrp").Value
                    RsItemSelect.MoveNext()
                    I = I + 1
                Loop
                ' Row headers show 1-based positions: the row at index 0 shows "1" and the row at
                ' index 4 shows "5".
                For Each row As DataGridViewRow In GridItemWise.Grid.Rows
                    row.HeaderCell.Value = [String].Format("{0}", row.Index + 1)
                Next
            End If
        ElseIf LstItemRange1.TextBox1.Text = "One" Then


            GridItemWise.Grid.RowCount = 0
            ' Single quotes are doubled so that the text fits inside the SQL string literal; for
            ' example, Men's Shirt becomes Men''s Shirt.
            Dim ItemText As String = Replace(txtTab1Item.TextBox1.Text, "'", "''")
            ' UNION ALL matches the text against both the item name and the alias, and alias
            ' matches return the alias in the name column. Empty names and aliases are excluded.
            ' An item whose name and alias both equal the text appears twice. ORDER BY sorts the
            ' combined result.
            Dim StrItemSelect As String = "select code,parentgrp,name,v25,V16,V19,V20,V21,V17,V22,V23,V24 from master1 where  mastertype=6 and name='" + ItemText + "' and name<>'' union all select code,parentgrp,alias as name,v25,V16,V19,V20,V21,V17,V22,V23,V24 from master1 where  mastertype=6 and alias='" + ItemText + "' and alias<>''  order by name"
            Dim RsItemSelect As New ADODB.Recordset
            RsItemSelect = C_EQ.RunSqlQueryReturn(StrItemSelect, 1)
            If RsItemSelect.RecordCount > 0 Then
                GridItemWise.Grid.RowCount = RsItemSelect.RecordCount
                Dim I As Integer = 0
                Do While RsItemSelect.EOF = False
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_ItemName).Value = RsItemSelect.Fields("name").Value
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_MRP).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("v25").Value), 2)
                    If RsItemSelect.Fields("V16").Value = 0 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V19").Value), 2)
                    ElseIf RsItemSelect.Fields("V16").Value = 1 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V20").Value), 2)
                    ElseIf RsItemSelect.Fields("V16").Value = 2 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V21").Value), 2)
                    End If
                    If RsItemSelect.Fields("V17").Value = 0 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V22").Value), 2)
                    ElseIf RsItemSelect.Fields("V17").Value = 1 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V23").Value), 2)
                    ElseIf RsItemSelect.Fields("V17").Value = 2 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V24").Value), 2)
                    End If
                    ' This query selects none of V28–V31, so the self-evaluation and minimum sale
                    ' price cells are written as zero to two decimals.
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_SelfEvaluationPrice).Value = KPCurrencyFormat(CDbl(0), 2)
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_MinSalesPrice).Value = KPCurrencyFormat(CDbl(0), 2)
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_CompoundDiscount).Value = 0
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_CompoundMarkup).Value = 0
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_NotionalField).Value = KPCurrencyFormat(CDbl(0), 2)
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_Commission).Value = 0
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_ItemCode).Value = RsItemSelect.Fields("code").Value
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_ItemGrp).Value = RsItemSelect.Fields("parentgrp").Value
                    RsItemSelect.MoveNext()
                    I = I + 1
                Loop
                For Each row As DataGridViewRow In GridItemWise.Grid.Rows
                    row.HeaderCell.Value = [String].Format("{0}", row.Index + 1)
                Next
            End If

        ElseIf LstItemRange1.TextBox1.Text = "Group" Then

            GridItemWise.Grid.RowCount = 0
            ' The group name in LstItemGrp1 is turned into a code by C_MS.MasterName2Code. That
            ' code is concatenated unquoted into the WHERE clause and compared with parentgrp.
            Dim StrItemSelect As String = "select code,parentgrp,name,v25,V16,V19,V20,V21,V17,V22,V23,V24 from master1 where  mastertype=6 and parentgrp=" & C_MS.MasterName2Code(LstItemGrp1.TextBox1.Text, 5, 0) & "  order by name"
            Dim RsItemSelect As New ADODB.Recordset
            RsItemSelect = C_EQ.RunSqlQueryReturn(StrItemSelect, 1)
            If RsItemSelect.RecordCount > 0 Then
                GridItemWise.Grid.RowCount = RsItemSelect.RecordCount
                Dim I As Integer = 0
                Do While RsItemSelect.EOF = False
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_ItemName).Value = RsItemSelect.Fields("name").Value
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_MRP).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("v25").Value), 2)
                    ' The sale price follows the same V16 mapping as the other branches (0, 1, 2
                    ' give V19, V20, V21). No minimum sale price is chosen here.
                    If RsItemSelect.Fields("V16").Value = 0 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V19").Value), 2)
                    ElseIf RsItemSelect.Fields("V16").Value = 1 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V20").Value), 2)
                    ElseIf RsItemSelect.Fields("V16").Value = 2 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V21").Value), 2)
                    End If
                    If RsItemSelect.Fields("V17").Value = 0 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V22").Value), 2)
                    ElseIf RsItemSelect.Fields("V17").Value = 1 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V23").Value), 2)
                    ElseIf RsItemSelect.Fields("V17").Value = 2 Then
                        GridItemWise.Grid.Rows(I).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(CDbl(RsItemSelect.Fields("V24").Value), 2)
                    End If
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_SelfEvaluationPrice).Value = KPCurrencyFormat(CDbl(0), 2)
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_MinSalesPrice).Value = KPCurrencyFormat(CDbl(0), 2)
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_CompoundDiscount).Value = 0
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_CompoundMarkup).Value = 0
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_NotionalField).Value = KPCurrencyFormat(CDbl(0), 2)
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_Commission).Value = 0
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_ItemCode).Value = RsItemSelect.Fields("code").Value
                    GridItemWise.Grid.Rows(I).Cells(GrdTag_I_ItemGrp).Value = RsItemSelect.Fields("parentgrp").Value
                    RsItemSelect.MoveNext()
                    I = I + 1
                Loop
                ' Header numbers are set again on every load because resetting RowCount recreated
                ' the rows.
                For Each row As DataGridViewRow In GridItemWise.Grid.Rows
                    row.HeaderCell.Value = [String].Format("{0}", row.Index + 1)
                Next
            End If
        End If
    End Sub
End Class
