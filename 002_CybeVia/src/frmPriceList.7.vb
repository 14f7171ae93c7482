' Fills the item-wise price grid on the first tab from the database, using the price type, item
' range, date and price list chosen on the form. The price type ("Sales" or anything else) first
' decides which price and commission columns are visible. The item range ("All", "One" or "Group")
' then decides which rows of master1 become grid rows. For each item, one row of
' DateWisePriceStracture is looked up for the selected date, voucher type and price list; its
' values are formatted into the cells, or zero defaults are used when there is none. Finally rows
' are numbered and the grid takes focus.
Imports Microsoft.VisualBasic.PowerPacks.Vs
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Data.OleDb
Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the first tab's grid from scratch each time it runs, because each range branch sets
    ''' RowCount to 0 before loading. It reads its filters only from the form's controls and has no
    ''' parameters or return value.
    ''' </summary>
    Private Sub Grid_Load_Tab1()
        ' The test is against the exact text "Sales". Any other text, including an empty one,
        ' takes the purchase branch, which swaps which price columns are visible.
        If LstPriceType1.TextBox1.Text = "Sales" Then
            GridItemWise.Grid.Columns(GrdTag_I_PurchasePrice).Visible = False
            GridItemWise.Grid.Columns(GrdTag_I_SelfEvaluationPrice).Visible = False
            GridItemWise.Grid.Columns(GrdTag_I_SalePrice).Visible = True
            GridItemWise.Grid.Columns(GrdTag_I_MinSalesPrice).Visible = True
            GridItemWise.Grid.Columns(GrdTag_I_Commission).Visible = False
            ' The commission column is shown only when all three flags are True, because `And` on
            ' Booleans needs every operand to be True. For example, with SalesManBroker and
            ' SMSepComm True but SMSale False, the column stays hidden as set just above.
            If ((GlobalConstant.ConfAcctVij.SalesManBroker And _
                    GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSepComm And _
                    GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSale) = True) Then _
                GridItemWise.Grid.Columns(GrdTag_I_Commission).Visible = True
        Else
            ' Purchase mode shows PurchasePrice and SelfEvaluationPrice instead of SalePrice and
            ' MinSalesPrice. Both pairs are filled from the same stored fields below, so only the
            ' visibility differs.
            GridItemWise.Grid.Columns(GrdTag_I_PurchasePrice).Visible = True
            GridItemWise.Grid.Columns(GrdTag_I_SelfEvaluationPrice).Visible = True
            GridItemWise.Grid.Columns(GrdTag_I_SalePrice).Visible = False
            GridItemWise.Grid.Columns(GrdTag_I_MinSalesPrice).Visible = False
            GridItemWise.Grid.Columns(GrdTag_I_Commission).Visible = False
            ' Same three-flag rule as the sales branch, but SMPurchase replaces SMSale, so
            ' purchase and sales commission can be enabled separately.
            If ((GlobalConstant.ConfAcctVij.SalesManBroker And _
                    GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMSepComm And _
                    GlobalConstant.ConfAcctVij.udtAccountSalesManConfigDet.SMPurchase) = True) Then _
                GridItemWise.Grid.Columns(GrdTag_I_Commission).Visible = True
        End If

        ' If the range text matches none of "All", "One" or "Group", no branch runs. The grid then
        ' keeps its earlier rows, and the focus step at the end still applies to them.
        If LstItemRange1.TextBox1.Text = "All" Then
            ' Clearing first means an empty query result leaves an empty grid instead of rows from
            ' the previous load.
            GridItemWise.Grid.RowCount = 0
            Dim ItemSql As String : Dim ItemRs As ADODB.Recordset
            ItemSql = "select code,name,parentgrp from master1 where  mastertype=6 order by name"
            ItemRs = New ADODB.Recordset
            Dim rssdo As ADODB.Recordset
            rssdo = New ADODB.Recordset
            ' Loads every row of master1 with mastertype 6, sorted by name. The row order in the
            ' grid follows this ORDER BY.
            ItemRs = C_EQ.RunSqlQueryReturn(ItemSql, 1)
            If ItemRs.RecordCount > 0 Then
                ' The grid is sized to the record count before the loop, and the index i walks the
                ' recordset in step with it. Each record therefore fills grid row i, from 0 up to
                ' RecordCount - 1.
                GridItemWise.Grid.RowCount = ItemRs.RecordCount
                Dim i As Integer = 0
                Do While Not ItemRs.EOF
                    GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemName).Value = ItemRs.Fields("name").Value
                    GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemCode).Value = ItemRs.Fields("code").Value
                    GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemGrp).Value = ItemRs.Fields("parentgrp").Value

                    ' The date text is turned into a number by getLongDate and placed in the SQL
                    ' without quotes. VchType and PriceListType are compared with the list boxes'
                    ' SelectedIndex values, so the order of items in those lists must match the
                    ' stored codes; reordering the lists would match different rows.
                    rssdo = C_EQ.RunSqlQueryReturn("SELECT *  FROM DateWisePriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate1.TextBox1.Text, False)) & " and ItemCode = " & _
                                               GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemCode).Value & "  and Type =1 and [VchType]  = " & LstPriceType1.ListBox1.SelectedIndex & "  and [PriceListType] = " & LstPriceList1.ListBox1.SelectedIndex & " ", 0)
                    ' Only the first matching price row is read. Any further rows for the same
                    ' item, date and type are ignored.
                    If rssdo.RecordCount > 0 Then
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MRP).Value = KPCurrencyFormat(rssdo.Fields("v1").Value, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(rssdo.Fields("v2").Value, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MinSalesPrice).Value = KPCurrencyFormat(rssdo.Fields("v3").Value, 2)
                        ' PurchasePrice reuses v2 and SelfEvaluationPrice reuses v3, the same
                        ' fields as SalePrice and MinSalesPrice. Which pair the user sees depends
                        ' on the column visibility set above.
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(rssdo.Fields("v2").Value, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SelfEvaluationPrice).Value = KPCurrencyFormat(rssdo.Fields("v3").Value, 2)
                        ' The compound discount, markup and commission values are copied
                        ' unformatted, unlike the numeric fields, which go through
                        ' KPCurrencyFormat with 2 decimals.
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundDiscount).Value = rssdo.Fields("CompDiscount").Value
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundMarkup).Value = rssdo.Fields("CompMarkup").Value
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_NotionalField).Value = KPCurrencyFormat(rssdo.Fields("v6").Value, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_Commission).Value = rssdo.Fields("CompCommission").Value
                    Else
                        ' With no stored price row, every price cell gets KPCurrencyFormat(0, 2),
                        ' so the grid shows formatted zeros rather than empty cells.
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MRP).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MinSalesPrice).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SelfEvaluationPrice).Value = KPCurrencyFormat(0, 2)
                        ' The default compound strings keep the stored shape: five "+"-separated
                        ' parts for discount and markup, and three parts for commission.
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundDiscount).Value = "0+0+0+0+0"
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundMarkup).Value = "0+0+0+0+0"
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_NotionalField).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_Commission).Value = "0+0+0"
                    End If
                    ItemRs.MoveNext()
                    i = i + 1
                Loop
                ' Row headers are numbered from 1. For example, the row at Index 0 shows "1" and
                ' the row at Index 4 shows "5".
                Dim dr As DataGridViewRow
                For Each dr In GridItemWise.Grid.Rows
                    dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
                Next
            End If
        ElseIf LstItemRange1.TextBox1.Text = "One" Then
            ' The "One" branch repeats the "All" logic but selects a single item by its exact
            ' name.
            GridItemWise.Grid.RowCount = 0
            Dim ItemSql As String : Dim ItemRs As ADODB.Recordset
            ' Single quotes in the typed name are doubled, so a name such as O'Brien's becomes
            ' O''Brien''s inside the SQL literal. Matching is on the whole name, so a partial name
            ' returns no rows and leaves the grid empty.
            ItemSql = "select code,parentgrp,name from master1 where  mastertype=6 and name='" & Replace(txtTab1Item.TextBox1.Text, "'", "''") & "'   order by name"
            ItemRs = New ADODB.Recordset
            Dim rssdo As ADODB.Recordset
            rssdo = New ADODB.Recordset
            ItemRs = C_EQ.RunSqlQueryReturn(ItemSql, 1)
            If ItemRs.RecordCount > 0 Then
                GridItemWise.Grid.RowCount = ItemRs.RecordCount
                Dim i As Integer = 0
                Do While Not ItemRs.EOF
                    GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemName).Value = ItemRs.Fields("name").Value
                    GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemCode).Value = ItemRs.Fields("code").Value
                    GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemGrp).Value = ItemRs.Fields("parentgrp").Value

                    ' Same price lookup as the "All" branch. The item code is read back from the
                    ' grid cell that was just written, not from the recordset.
                    rssdo = C_EQ.RunSqlQueryReturn("SELECT *  FROM DateWisePriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate1.TextBox1.Text, False)) & " and ItemCode = " & _
                                               GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemCode).Value & "  and Type =1 and [VchType]  = " & LstPriceType1.ListBox1.SelectedIndex & "  and [PriceListType] = " & LstPriceList1.ListBox1.SelectedIndex & "", 0)
                    If rssdo.RecordCount > 0 Then
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MRP).Value = KPCurrencyFormat(rssdo.Fields("v1").Value, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(rssdo.Fields("v2").Value, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MinSalesPrice).Value = KPCurrencyFormat(rssdo.Fields("v3").Value, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(rssdo.Fields("v2").Value, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SelfEvaluationPrice).Value = KPCurrencyFormat(rssdo.Fields("v3").Value, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundDiscount).Value = rssdo.Fields("CompDiscount").Value
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundMarkup).Value = rssdo.Fields("CompMarkup").Value
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_NotionalField).Value = KPCurrencyFormat(rssdo.Fields("v6").Value, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_Commission).Value = rssdo.Fields("CompCommission").Value
                    Else
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MRP).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MinSalesPrice).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SelfEvaluationPrice).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundDiscount).Value = "0+0+0+0+0"
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundMarkup).Value = "0+0+0+0+0"
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_NotionalField).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_Commission).Value = "0+0+0"
                    End If
                    ItemRs.MoveNext()
                    i = i + 1
                Loop
                Dim dr As DataGridViewRow
                For Each dr In GridItemWise.Grid.Rows
                    dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
                Next
            End If
        ElseIf LstItemRange1.TextBox1.Text = "Group" Then
            ' The "Group" branch loads the items whose parentgrp equals the code of the group
            ' named in LstItemGrp1.
            GridItemWise.Grid.RowCount = 0
            Dim ItemSql As String : Dim ItemRs As ADODB.Recordset
            ' The group's display text is turned into a code by C_MS.MasterName2Code and placed
            ' unquoted in the SQL.
            ItemSql = "select code,parentgrp,name from master1 where  mastertype=6 and parentgrp=" & C_MS.MasterName2Code(LstItemGrp1.TextBox1.Text, 5, 0) & "  order by name"
            ItemRs = New ADODB.Recordset
            ' Unlike the other branches, the item query runs before the price recordset is
            ' created. The result is the same, because the price recordset is replaced on each row
            ' anyway.
            ItemRs = C_EQ.RunSqlQueryReturn(ItemSql, 1)
            Dim rssdo As ADODB.Recordset
            rssdo = New ADODB.Recordset

            If ItemRs.RecordCount > 0 Then
                GridItemWise.Grid.RowCount = ItemRs.RecordCount
                Dim i As Integer = 0
                Do While Not ItemRs.EOF
                    GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemName).Value = ItemRs.Fields("name").Value
                    GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemCode).Value = ItemRs.Fields("code").Value
                    GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemGrp).Value = ItemRs.Fields("parentgrp").Value

                    ' The per-item price lookup is identical in all three branches. A change to
                    ' the filter or field mapping must be made in each branch to keep them
                    ' consistent.
                    rssdo = C_EQ.RunSqlQueryReturn("SELECT *  FROM DateWisePriceStracture where Dated = " & C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate1.TextBox1.Text, False)) & " and ItemCode = " & _
                                               GridItemWise.Grid.Rows(i).Cells(GrdTag_I_ItemCode).Value & "  and Type =1 and [VchType]  = " & LstPriceType1.ListBox1.SelectedIndex & "  and [PriceListType] = " & LstPriceList1.ListBox1.SelectedIndex & "", 0)
                    If rssdo.RecordCount > 0 Then
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MRP).Value = KPCurrencyFormat(rssdo.Fields("v1").Value, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(rssdo.Fields("v2").Value, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MinSalesPrice).Value = KPCurrencyFormat(rssdo.Fields("v3").Value, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(rssdo.Fields("v2").Value, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SelfEvaluationPrice).Value = KPCurrencyFormat(rssdo.Fields("v3").Value, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundDiscount).Value = rssdo.Fields("CompDiscount").Value
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundMarkup).Value = rssdo.Fields("CompMarkup").Value
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_NotionalField).Value = KPCurrencyFormat(rssdo.Fields("v6").Value, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_Commission).Value = rssdo.Fields("CompCommission").Value
                    Else
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MRP).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SalePrice).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_MinSalesPrice).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_PurchasePrice).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_SelfEvaluationPrice).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundDiscount).Value = "0+0+0+0+0"
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_CompoundMarkup).Value = "0+0+0+0+0"
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_NotionalField).Value = KPCurrencyFormat(0, 2)
                        GridItemWise.Grid.Rows(i).Cells(GrdTag_I_Commission).Value = "0+0+0"
                    End If
                    ItemRs.MoveNext()
                    i = i + 1
                Loop
                Dim dr As DataGridViewRow
                For Each dr In GridItemWise.Grid.Rows
                    dr.HeaderCell.Value = String.Format("{0}", dr.Index + 1)
                Next
            End If
        End If
        ' Runs after whichever branch was taken. It moves the current cell to the first column of
        ' the first row so keyboard entry starts there.
        If GridItemWise.Grid.RowCount > 0 Then
            ' Setting CurrentCell on Rows(0) is guarded by the RowCount check, because an empty
            ' grid has no row 0 to select.
            GridItemWise.Grid.CurrentCell = GridItemWise.Grid.Rows(0).Cells(0)
            GridItemWise.Focus()
        End If
    End Sub
End Class
