' Fills the price-list form's four stock grids (serial numbers, batches, parameters and MRP-wise
' rows) from the database, and switches item-range controls on and off. Each loader runs the same
' steps: it empties its grid, builds one query from a name or code typed in the form, and sizes
' the grid to the recordset's RecordCount. It then copies fields into cells row by row and numbers
' the row headers. Only stock rows with mainqty above zero are read, and price columns pass
' through KPCurrencyFormat with argument 2 while codes and names are copied unchanged.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports ADODB
Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows only the input that suits the chosen range: "All" hides both the single-item box and
    ''' the group list, "One" shows the item box, and "Group" shows the group list. Any other text
    ''' matches no branch, so the controls keep their last state.
    ''' </summary>
    Private Sub KpListItemRange_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstItemRange1.Text_Change

        If LstItemRange1.TextBox1.Text = "All" Then
            Label1.Enabled = False
            txtTab1Item.Visible = False
            Label2.Enabled = False
            LstItemGrp1.Visible = False
        ElseIf LstItemRange1.TextBox1.Text = "One" Then
            Label1.Enabled = True
            txtTab1Item.Visible = True
            Label2.Enabled = False
            LstItemGrp1.Visible = False
        ElseIf LstItemRange1.TextBox1.Text = "Group" Then
            Label1.Enabled = False
            txtTab1Item.Visible = False
            Label2.Enabled = True
            LstItemGrp1.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Lists the serial-numbered stock of the one item named in LstItemName2, one grid row per
    ''' serial number still in stock.
    ''' </summary>
    Private Sub GridSerialNo_Load()
        Dim SqlStr As String, RS As Recordset, i As Integer

        ' Clearing first means an item with no stock leaves an empty grid rather than the previous
        ' item's rows.
        GridSerialNo.Grid.RowCount = 0

        ' The typed item name is turned into a code by C_MS.MasterName2Code and placed in the
        ' query unquoted. The item name and parent group come from master1 by subquery, and the
        ' outer select orders by that looked-up name and then by serial number.
        SqlStr = "select * from (select itemcode,(select parentgrp from master1 where code=itemserialnumer.itemcode) as pgcode,(select name from master1 where code=itemserialnumer.itemcode) as iname,serialno,saleprice1,saleprice2,saleprice3,MRP from itemserialnumer where itemcode=" & C_MS.MasterName2Code(LstItemName2.TextBox1.Text, 6, 0) & " and mainqty>0) as v order by iname,serialno"
        RS = New Recordset
        RS = C_EQ.RunSqlQueryReturn(SqlStr, 1)

        If RS.RecordCount > 0 Then
            ' Rows are allocated up front from RecordCount and then filled by index i. This
            ' depends on RecordCount equalling the number of records the loop walks, or the index
            ' runs past the last row.
            GridSerialNo.Grid.RowCount = RS.RecordCount
            i = 0
            Do While RS.EOF = False
                GridSerialNo.Grid.Rows.Item(i).Cells(GrdTag_S_ItemName).Value = RS.Fields("iname").Value
                GridSerialNo.Grid.Rows.Item(i).Cells(GrdTag_S_SerialNo).Value = RS.Fields("serialno").Value
                GridSerialNo.Grid.Rows.Item(i).Cells(GrdTag_S_MRP).Value = KPCurrencyFormat(RS.Fields("MRP").Value, 2)
                GridSerialNo.Grid.Rows.Item(i).Cells(GrdTag_S_SalePrice1).Value = KPCurrencyFormat(RS.Fields("saleprice1").Value, 2)
                GridSerialNo.Grid.Rows.Item(i).Cells(GrdTag_S_SalePrice2).Value = KPCurrencyFormat(RS.Fields("saleprice2").Value, 2)
                GridSerialNo.Grid.Rows.Item(i).Cells(GrdTag_S_SalePrice3).Value = KPCurrencyFormat(RS.Fields("saleprice3").Value, 2)
                GridSerialNo.Grid.Rows.Item(i).Cells(GrdTag_S_ItemCode).Value = RS.Fields("itemcode").Value
                GridSerialNo.Grid.Rows.Item(i).Cells(GrdTag_S_ItemGrp).Value = RS.Fields("pgcode").Value
                RS.MoveNext()
                i = i + 1
            Loop
            ' Row headers show 1-based positions, so the row at index 0 is labelled "1".
            For Each row As DataGridViewRow In GridSerialNo.Grid.Rows
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like GridSerialNo_Load but reads Batchdetails for the item in LstItemName3. There is
    ''' one row per batch, ordered by item name then batch number.
    ''' </summary>
    Private Sub GridBatch_Load()
        Dim SqlStr As String, RS As Recordset, i As Integer

        GridBatch.Grid.RowCount = 0

        SqlStr = "select * from (select mastercode2,(select parentgrp from master1 where code=Batchdetails.mastercode2) as PgCode,(select name from master1 where code=Batchdetails.mastercode2) as iname,batchno,MRP,Discount,Markup,saleprice1,saleprice2,saleprice3 from Batchdetails where mastercode2=" & C_MS.MasterName2Code(LstItemName3.TextBox1.Text, 6, 0) & " and mainqty>0) as v order by iname,batchno"
        RS = New Recordset
        RS = C_EQ.RunSqlQueryReturn(SqlStr, 1)

        If RS.RecordCount > 0 Then
            GridBatch.Grid.RowCount = RS.RecordCount
            i = 0
            Do While RS.EOF = False
                GridBatch.Grid.Rows.Item(i).Cells(GrdTag_B_ItemName).Value = RS.Fields("iname").Value
                GridBatch.Grid.Rows.Item(i).Cells(GrdTag_B_BatchNo).Value = RS.Fields("batchno").Value
                GridBatch.Grid.Rows.Item(i).Cells(GrdTag_B_MRP).Value = KPCurrencyFormat(RS.Fields("MRP").Value, 2)
                GridBatch.Grid.Rows.Item(i).Cells(GrdTag_B_SalePrice1).Value = KPCurrencyFormat(RS.Fields("saleprice1").Value, 2)
                GridBatch.Grid.Rows.Item(i).Cells(GrdTag_B_SalePrice2).Value = KPCurrencyFormat(RS.Fields("saleprice2").Value, 2)
                GridBatch.Grid.Rows.Item(i).Cells(GrdTag_B_SalePrice3).Value = KPCurrencyFormat(RS.Fields("saleprice3").Value, 2)
                ' Discount and Markup are copied as stored, without the currency formatting used
                ' for the price columns.
                GridBatch.Grid.Rows.Item(i).Cells(GrdTag_B_CompoundDiscount).Value = RS.Fields("Discount").Value
                GridBatch.Grid.Rows.Item(i).Cells(GrdTag_B_CompoundMarkup).Value = RS.Fields("Markup").Value
                GridBatch.Grid.Rows.Item(i).Cells(GrdTag_B_ItemCode).Value = RS.Fields("mastercode2").Value
                GridBatch.Grid.Rows.Item(i).Cells(GrdTag_B_ItemGrp).Value = RS.Fields("PgCode").Value
                RS.MoveNext()
                i = i + 1
            Loop
            For Each row As DataGridViewRow In GridBatch.Grid.Rows
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Lists parameter-wise stock rows, filtered either by item or by a typed code, depending on
    ''' which input the form currently shows.
    ''' </summary>
    Private Sub GridParameter_Load()
        Dim SqlStr As String, RS As Recordset, i As Integer

        GridParameter.Grid.RowCount = 0
        ' When the item list is visible, the query filters on its item code. Otherwise it matches
        ' the text in txtUBCBatchNo against either the BCN or the BatchNo column.
        If LstItemName4.Visible = True Then
            ' Only rows whose vchtype is one of 0, 2, 4, 6 or 8 are read in both branches. Results
            ' are sorted by item name and then the five parameter columns in order.
            SqlStr = "select * from (select itemcode,(select parentgrp from master1 where code=itemparameterdetails.itemcode) as pgcode,(select name from master1 where code=itemparameterdetails.itemcode) as iname,Para1,Para2,Para3,Para4,Para5,saleprice1,saleprice2,saleprice3,MRP,Discount,Markup,BCN,BatchNo from itemparameterdetails where itemcode=" & C_MS.MasterName2Code(LstItemName4.TextBox1.Text, 6, 0) & " and mainqty>0  and vchtype in (0,2,4,6,8)) as v order by iname,Para1,Para2,Para3,Para4,Para5"
        Else
            ' Each single quote in the typed text is doubled, so an entry such as A'1 is sent as
            ' 'A''1' and stays one string literal.
            SqlStr = "select * from (select itemcode,(select parentgrp from master1 where code=itemparameterdetails.itemcode) as pgcode,(select name from master1 where code=itemparameterdetails.itemcode) as iname,Para1,Para2,Para3,Para4,Para5,saleprice1,saleprice2,saleprice3,MRP,Discount,Markup,BCN,BatchNo from itemparameterdetails where (bcn='" & Replace(txtUBCBatchNo.TextBox1.Text, "'", "''") & "' or batchno='" & Replace(txtUBCBatchNo.TextBox1.Text, "'", "''") & "' ) and mainqty>0  and vchtype in (0,2,4,6,8)) as v order by iname,Para1,Para2,Para3,Para4,Para5"
        End If
        RS = New Recordset
        RS = C_EQ.RunSqlQueryReturn(SqlStr, 1)

        If RS.RecordCount > 0 Then
            GridParameter.Grid.RowCount = RS.RecordCount
            i = 0
            Do While RS.EOF = False
                GridParameter.Grid.Rows.Item(i).Cells(GrdTag_P_ItemName).Value = RS.Fields("iname").Value
                GridParameter.Grid.Rows.Item(i).Cells(GrdTag_P_Param1).Value = RS.Fields("Para1").Value
                GridParameter.Grid.Rows.Item(i).Cells(GrdTag_P_Param2).Value = RS.Fields("Para2").Value
                GridParameter.Grid.Rows.Item(i).Cells(GrdTag_P_Param3).Value = RS.Fields("Para3").Value
                GridParameter.Grid.Rows.Item(i).Cells(GrdTag_P_Param4).Value = RS.Fields("Para4").Value
                GridParameter.Grid.Rows.Item(i).Cells(GrdTag_P_Param5).Value = RS.Fields("Para5").Value

                GridParameter.Grid.Rows.Item(i).Cells(GrdTag_P_MRP).Value = KPCurrencyFormat(RS.Fields("MRP").Value, 2)
                GridParameter.Grid.Rows.Item(i).Cells(GrdTag_P_SalePrice1).Value = KPCurrencyFormat(RS.Fields("saleprice1").Value, 2)
                GridParameter.Grid.Rows.Item(i).Cells(GrdTag_P_SalePrice2).Value = KPCurrencyFormat(RS.Fields("saleprice2").Value, 2)
                GridParameter.Grid.Rows.Item(i).Cells(GrdTag_P_SalePrice3).Value = KPCurrencyFormat(RS.Fields("saleprice3").Value, 2)
                GridParameter.Grid.Rows.Item(i).Cells(GrdTag_P_CompoundDiscount).Value = RS.Fields("Discount").Value
                GridParameter.Grid.Rows.Item(i).Cells(GrdTag_P_CompoundMarkup).Value = RS.Fields("Markup").Value
                GridParameter.Grid.Rows.Item(i).Cells(GrdTag_P_ItemCode).Value = RS.Fields("itemcode").Value
                GridParameter.Grid.Rows.Item(i).Cells(GrdTag_P_ItemGrp).Value = RS.Fields("pgcode").Value
                ' The code column prefers BCN and falls back to BatchNo when BCN is NULL. For
                ' example, a row with BCN NULL and BatchNo B7 shows B7.
                If IsDBNull(RS.Fields("BCN").Value) = False Then
                    GridParameter.Grid.Rows.Item(i).Cells(GrdTag_P_UBCBatch).Value = RS.Fields("BCN").Value
                Else
                    GridParameter.Grid.Rows.Item(i).Cells(GrdTag_P_UBCBatch).Value = RS.Fields("BatchNo").Value
                End If
                RS.MoveNext()
                i = i + 1
            Loop
            For Each row As DataGridViewRow In GridParameter.Grid.Rows
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Lists MRP-wise stock rows of the item in LstItemName5. Unlike the other grids there is no
    ''' serial or batch key, so rows are ordered by item name alone.
    ''' </summary>
    Private Sub GridMRP_Load()
        Dim SqlStr As String, RS As Recordset, i As Integer

        GridMRP.Grid.RowCount = 0

        SqlStr = "select * from (select itemcode,(select parentgrp from master1 where code=itemmrpwisedetails.itemcode) as pgcode,(select name from master1 where code=itemmrpwisedetails.itemcode) as iname,saleprice1,saleprice2,saleprice3,MRP from itemmrpwisedetails where itemcode=" & C_MS.MasterName2Code(LstItemName5.TextBox1.Text, 6, 0) & " and mainqty>0) as v order by iname"
        RS = New Recordset
        RS = C_EQ.RunSqlQueryReturn(SqlStr, 1)

        ' With no records, the grid keeps the zero row count set above and the header numbering is
        ' skipped.
        If RS.RecordCount > 0 Then
            GridMRP.Grid.RowCount = RS.RecordCount
            i = 0
            Do While RS.EOF = False
                GridMRP.Grid.Rows.Item(i).Cells(GrdTag_M_ItemName).Value = RS.Fields("iname").Value
                GridMRP.Grid.Rows.Item(i).Cells(GrdTag_M_MRP).Value = KPCurrencyFormat(RS.Fields("MRP").Value, 2)
                GridMRP.Grid.Rows.Item(i).Cells(GrdTag_M_SalePrice1).Value = KPCurrencyFormat(RS.Fields("saleprice1").Value, 2)
                GridMRP.Grid.Rows.Item(i).Cells(GrdTag_M_SalePrice2).Value = KPCurrencyFormat(RS.Fields("saleprice2").Value, 2)
                GridMRP.Grid.Rows.Item(i).Cells(GrdTag_M_SalePrice3).Value = KPCurrencyFormat(RS.Fields("saleprice3").Value, 2)
                GridMRP.Grid.Rows.Item(i).Cells(GrdTag_M_ItemCode).Value = RS.Fields("itemcode").Value
                GridMRP.Grid.Rows.Item(i).Cells(GrdTag_M_ItemGrp).Value = RS.Fields("pgcode").Value
                RS.MoveNext()
                i = i + 1
            Loop
            For Each row As DataGridViewRow In GridMRP.Grid.Rows
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next
        End If

    End Sub

End Class
