' Fills four price-list grids on the form, one for each of the serial-number, batch, parameter and
' MRP tabs, and closes the form from its buttons. Each loader clears its grid and turns the item
' name typed in that tab into a code. It then fills one row per stock record and looks up that
' tab's DateWisePriceStracture entry for the tab's date and a fixed Type code of 2, 3, 4 or 5.
' When no entry is found, the price cells are filled with formatted zeros. The parameter tab
' instead reads DateWisePriceStracture rows directly, and every loader numbers the row headers
' from 1 once the grid is filled.
Imports System.Math
Imports System.Data.SqlClient
Imports System.Management
Imports System.Security.Cryptography

Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Loads the serial-number grid for the item in LstItemName2, with prices as of the date in
    ''' txtDate2.
    ''' </summary>
    Private Sub Grid_SrnoLoad_Tab2()
        Dim I As Integer
        Dim str, strV As String
        Dim Rs1, Rs2 As ADODB.Recordset
        ' Resetting RowCount to 0 first clears any earlier item's rows, so a lookup that finds
        ' nothing leaves an empty grid.
        GridSerialNo.Grid.RowCount = 0
        str = "select code,parentgrp,name from master1 where  mastertype=6 and name='" & Replace(LstItemName2.TextBox1.Text, "'", "''") & "'   order by name"
        ' Only serial numbers with mainqty above zero are listed, sorted by item name and then by
        ' serial number; item name and group code come from master1 through correlated subqueries.
        str = "select * from (select itemcode,(select parentgrp from master1 where code=itemserialnumer.itemcode) as pgcode,(select name from master1 where code=itemserialnumer.itemcode) as iname,serialno from itemserialnumer where itemcode=" & C_MS.MasterName2Code(LstItemName2.TextBox1.Text, 6, 0) & "  and mainqty>0 ) as v order by iname,serialno"

        Rs1 = New ADODB.Recordset
        Rs2 = New ADODB.Recordset

        Rs1 = C_EQ.RunSqlQueryReturn(str, 1)
        If (Rs1.RecordCount > 0) Then

            ' The grid is sized to RecordCount before the loop so that Rows(I) exists for each
            ' record; this relies on the recordset reporting an accurate count.
            GridSerialNo.Grid.RowCount = Rs1.RecordCount
            For I = 0 To Rs1.RecordCount - 1
                GridSerialNo.Grid.Rows(I).Cells(GrdTag_S_ItemName).Value = Rs1.Fields("iname").Value
                GridSerialNo.Grid.Rows(I).Cells(GrdTag_S_ItemCode).Value = Rs1.Fields("itemcode").Value
                GridSerialNo.Grid.Rows(I).Cells(GrdTag_S_ItemGrp).Value = Rs1.Fields("pgcode").Value
                GridSerialNo.Grid.Rows(I).Cells(GrdTag_S_SerialNo).Value = Rs1.Fields("serialno").Value
                ' The price lookup key is the date, the item code, Type 2 and Parameter1 equal to
                ' the serial number. Quotes are doubled, so a serial AB'1 is sent as 'AB''1'.
                strV = "SELECT *  FROM DateWisePriceStracture where Dated = " & _
                    C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate2.TextBox1.Text, False)) & " and ItemCode = " & GridSerialNo.Grid.Rows(I).Cells(GrdTag_S_ItemCode).Value & _
                      "  and Type =2  and [Parameter1]  = '" & Replace(Convert.ToString(GridSerialNo.Grid.Rows(I).Cells(GrdTag_S_SerialNo).Value), "'", "''") & "'"
                Rs2 = C_EQ.RunSqlQueryReturn(strV, 0)
                If (Rs2.RecordCount > 0) Then
                    ' The column mapping is v1 to MRP, v2 to SalePrice1, v5 to SalePrice2 and v3
                    ' to SalePrice3, each formatted to 2 decimals.
                    GridSerialNo.Grid.Rows(I).Cells(GrdTag_S_MRP).Value = KPCurrencyFormat(Rs2.Fields("v1").Value, 2)
                    GridSerialNo.Grid.Rows(I).Cells(GrdTag_S_SalePrice1).Value = KPCurrencyFormat(Rs2.Fields("v2").Value, 2)
                    GridSerialNo.Grid.Rows(I).Cells(GrdTag_S_SalePrice2).Value = KPCurrencyFormat(Rs2.Fields("v5").Value, 2)
                    GridSerialNo.Grid.Rows(I).Cells(GrdTag_S_SalePrice3).Value = KPCurrencyFormat(Rs2.Fields("v3").Value, 2)
                Else
                    ' When no price entry exists for this serial on this date, all four price
                    ' cells show zero in the same currency format.
                    GridSerialNo.Grid.Rows(I).Cells(GrdTag_S_MRP).Value = KPCurrencyFormat(0, 2)
                    GridSerialNo.Grid.Rows(I).Cells(GrdTag_S_SalePrice1).Value = KPCurrencyFormat(0, 2)
                    GridSerialNo.Grid.Rows(I).Cells(GrdTag_S_SalePrice2).Value = KPCurrencyFormat(0, 2)
                    GridSerialNo.Grid.Rows(I).Cells(GrdTag_S_SalePrice3).Value = KPCurrencyFormat(0, 2)
                End If
                ' MoveNext must stay at the end of the loop body, because each pass reads the
                ' current record before advancing.
                Rs1.MoveNext()
            Next

            ' Headers are 1-based, so row index 0 shows "1". This only runs when records were
            ' found.
            For Each row As DataGridViewRow In GridSerialNo.Grid.Rows
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads the batch grid for the item in LstItemName3, with prices as of the date in txtDate3.
    ''' </summary>
    Private Sub Grid_BatchLoad_Tab3()
        Dim I As Integer
        Dim str, strV As String
        Dim Rs1, Rs2 As ADODB.Recordset
        GridBatch.Grid.RowCount = 0
        str = "select * from (select itemcode,(select parentgrp from master1 where code=itemserialnumer.itemcode) as pgcode,(select name from master1 where code=itemserialnumer.itemcode) as iname,serialno from itemserialnumer where itemcode=" & C_MS.MasterName2Code(LstItemName2.TextBox1.Text, 6, 0) & " ) as v order by iname,serialno"
        ' Lists Batchdetails rows with mainqty above zero for the item, ordered by item name and
        ' batch number. The grid's price cells are filled from DateWisePriceStracture, not from
        ' this query's price columns.
        str = "select * from (select mastercode2 as itemcode ,(select parentgrp from master1 where code=Batchdetails.mastercode2) as PgCode,(select name from master1 where code=Batchdetails.mastercode2) as iname,batchno,MRP,Discount,Markup,saleprice1,saleprice2,saleprice3 from Batchdetails where mastercode2=" & C_MS.MasterName2Code(LstItemName3.TextBox1.Text, 6, 0) & " and mainqty>0) as v order by iname,batchno"
        Rs1 = New ADODB.Recordset
        Rs2 = New ADODB.Recordset

        Rs1 = C_EQ.RunSqlQueryReturn(str, 1)
        If (Rs1.RecordCount > 0) Then

            GridBatch.Grid.RowCount = Rs1.RecordCount
            For I = 0 To Rs1.RecordCount - 1
                GridBatch.Grid.Rows(I).Cells(GrdTag_B_ItemName).Value = Rs1.Fields("iname").Value
                GridBatch.Grid.Rows(I).Cells(GrdTag_B_ItemCode).Value = Rs1.Fields("itemcode").Value
                GridBatch.Grid.Rows(I).Cells(GrdTag_B_ItemGrp).Value = Rs1.Fields("pgcode").Value
                GridBatch.Grid.Rows(I).Cells(GrdTag_B_BatchNo).Value = Rs1.Fields("batchno").Value
                ' Uses the same key pattern as the serial tab, but with Type 3 and Parameter1
                ' holding the batch number.
                strV = "SELECT *  FROM DateWisePriceStracture where Dated = " & _
                 C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate3.TextBox1.Text, False)) & " and ItemCode = " & GridBatch.Grid.Rows(I).Cells(GrdTag_B_ItemCode).Value & _
                   "  and Type = 3  and [Parameter1]  = '" & Replace(Convert.ToString(GridBatch.Grid.Rows(I).Cells(GrdTag_B_BatchNo).Value), "'", "''") & "'"
                Rs2 = C_EQ.RunSqlQueryReturn(strV, 0)
                If (Rs2.RecordCount > 0) Then
                    GridBatch.Grid.Rows(I).Cells(GrdTag_B_MRP).Value = KPCurrencyFormat(Rs2.Fields("v1").Value, 2)
                    GridBatch.Grid.Rows(I).Cells(GrdTag_B_SalePrice1).Value = KPCurrencyFormat(Rs2.Fields("v2").Value, 2)
                    GridBatch.Grid.Rows(I).Cells(GrdTag_B_SalePrice2).Value = KPCurrencyFormat(Rs2.Fields("v5").Value, 2)
                    GridBatch.Grid.Rows(I).Cells(GrdTag_B_SalePrice3).Value = KPCurrencyFormat(Rs2.Fields("v3").Value, 2)
                    ' Compound discount and markup are copied as stored, without currency
                    ' formatting, while the no-entry branch below writes formatted zeros.
                    GridBatch.Grid.Rows(I).Cells(GrdTag_B_CompoundDiscount).Value = Rs2.Fields("CompDiscount").Value
                    GridBatch.Grid.Rows(I).Cells(GrdTag_B_CompoundMarkup).Value = Rs2.Fields("CompMarkup").Value
                Else
                    GridBatch.Grid.Rows(I).Cells(GrdTag_B_MRP).Value = KPCurrencyFormat(0, 2)
                    GridBatch.Grid.Rows(I).Cells(GrdTag_B_SalePrice1).Value = KPCurrencyFormat(0, 2)
                    GridBatch.Grid.Rows(I).Cells(GrdTag_B_SalePrice2).Value = KPCurrencyFormat(0, 2)
                    GridBatch.Grid.Rows(I).Cells(GrdTag_B_SalePrice3).Value = KPCurrencyFormat(0, 2)
                    GridBatch.Grid.Rows(I).Cells(GrdTag_B_CompoundDiscount).Value = KPCurrencyFormat(0, 2)
                    GridBatch.Grid.Rows(I).Cells(GrdTag_B_CompoundMarkup).Value = KPCurrencyFormat(0, 2)
                End If
                ' Advances to the next batch record once all of this row's cells are set.
                Rs1.MoveNext()
            Next
            For Each row As DataGridViewRow In GridBatch.Grid.Rows
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads parameter-wise price entries of Type 4 for the date in txtDate4. It searches by item
    ''' when LstItemName4 is visible, and otherwise by the UBC batch text.
    ''' </summary>
    Private Sub Grid_ParaLoad_Tab4()
        Dim I As Integer
        Dim str, strV As String
        Dim Rs1 As ADODB.Recordset
        GridParameter.Grid.RowCount = 0

        ' When the item list is hidden, strV takes Label10's text; only the item-code branch below
        ' uses strV.
        If LstItemName4.Visible = True Then
            strV = LstItemName4.TextBox1.Text
        Else
            strV = Label10.Text
        End If

        If LstItemName4.Visible = True Then

            ' Item mode converts the chosen name to an item code and returns every Type 4 entry
            ' for that item on that date.
            str = "SELECT *  FROM DateWisePriceStracture where Dated = " & _
                      C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate4.TextBox1.Text, False)) & " and ItemCode = " & C_MS.MasterName2Code(strV, 6, 0) & _
                        "  and Type =4  "

        Else
            ' Batch mode matches UBCBatch against txtUBCBatchNo with quotes doubled, so it can
            ' return entries for any item sharing that batch.
            str = "SELECT *  FROM DateWisePriceStracture where Dated = " & _
                        C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate4.TextBox1.Text, False)) & " and UBCBatch = '" & Replace(txtUBCBatchNo.TextBox1.Text, "'", "''") & "'" & _
                          "  and Type =4  "

        End If
        Rs1 = New ADODB.Recordset
        Rs1 = C_EQ.RunSqlQueryReturn(str, 0)
        If (Rs1.RecordCount > 0) Then
            ' GridParameterRowCount is updated only when rows are found; an empty result leaves
            ' the value from the previous load unchanged.
            GridParameterRowCount = Rs1.RecordCount
            GridParameter.Grid.RowCount = GridParameterRowCount

            For I = 0 To Rs1.RecordCount - 1
                ' Item names and the five parameter names are looked up one by one from the stored
                ' codes through C_MS, so each row makes several lookups.
                GridParameter.Grid.Rows(I).Cells(GrdTag_P_ItemName).Value = C_MS.MasterCode2Name(Rs1.Fields("ItemCode").Value)
                GridParameter.Grid.Rows(I).Cells(GrdTag_P_ItemCode).Value = Rs1.Fields("ItemCode").Value
                GridParameter.Grid.Rows(I).Cells(GrdTag_P_ItemGrp).Value = Rs1.Fields("ItemGrp").Value
                GridParameter.Grid.Rows(I).Cells(GrdTag_P_Param1).Value = C_MS.MasterParameterCode2Name(Rs1.Fields("Parameter1").Value)
                GridParameter.Grid.Rows(I).Cells(GrdTag_P_Param2).Value = C_MS.MasterParameterCode2Name(Rs1.Fields("Parameter2").Value)
                GridParameter.Grid.Rows(I).Cells(GrdTag_P_Param3).Value = C_MS.MasterParameterCode2Name(Rs1.Fields("Parameter3").Value)
                GridParameter.Grid.Rows(I).Cells(GrdTag_P_Param4).Value = C_MS.MasterParameterCode2Name(Rs1.Fields("Parameter4").Value)
                GridParameter.Grid.Rows(I).Cells(GrdTag_P_Param5).Value = C_MS.MasterParameterCode2Name(Rs1.Fields("Parameter5").Value)
                ' Unlike the serial and batch tabs, the mapping here is v2, v3 and v4 to
                ' SalePrice1, SalePrice2 and SalePrice3.
                GridParameter.Grid.Rows(I).Cells(GrdTag_P_MRP).Value = KPCurrencyFormat(Rs1.Fields("v1").Value, 2)
                GridParameter.Grid.Rows(I).Cells(GrdTag_P_SalePrice1).Value = KPCurrencyFormat(Rs1.Fields("v2").Value, 2)
                GridParameter.Grid.Rows(I).Cells(GrdTag_P_SalePrice2).Value = KPCurrencyFormat(Rs1.Fields("v3").Value, 2)
                GridParameter.Grid.Rows(I).Cells(GrdTag_P_SalePrice3).Value = KPCurrencyFormat(Rs1.Fields("v4").Value, 2)
                GridParameter.Grid.Rows(I).Cells(GrdTag_P_CompoundDiscount).Value = Rs1.Fields("CompDiscount").Value
                GridParameter.Grid.Rows(I).Cells(GrdTag_P_CompoundMarkup).Value = Rs1.Fields("CompMarkup").Value
                GridParameter.Grid.Rows(I).Cells(GrdTag_P_UBCBatch).Value = Rs1.Fields("UBCBatch").Value
                Rs1.MoveNext()
            Next
        End If
        ' This numbering sits outside the record check, which is harmless on an empty grid because
        ' the loop then has no rows.
        For Each row As DataGridViewRow In GridParameter.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next
    End Sub

    ''' <summary>
    ''' Loads one row per MRP level of the item in LstItemName5, with sale prices as of the date in
    ''' txtDate5.
    ''' </summary>
    Private Sub Grid_MRPLoad_Tab5()
        Dim I As Integer
        Dim str, strV As String
        Dim Rs1, Rs2 As ADODB.Recordset
        GridMRP.Grid.RowCount = 0
        ' Reads itemmrpwisedetails rows with mainqty above zero. Each row carries its own MRP,
        ' which becomes part of the price lookup key.
        str = "select * from (select itemcode,(select parentgrp from master1 where code=itemmrpwisedetails.itemcode) as pgcode,(select name from master1 where code=itemmrpwisedetails.itemcode) as iname,saleprice1,saleprice2,saleprice3,MRP from itemmrpwisedetails where itemcode=" & C_MS.MasterName2Code(LstItemName5.TextBox1.Text, 6, 0) & " and mainqty>0) as v order by iname"
        Rs1 = New ADODB.Recordset
        Rs2 = New ADODB.Recordset

        Rs1 = C_EQ.RunSqlQueryReturn(str, 1)

        If (Rs1.RecordCount > 0) Then
            GridMRP.Grid.RowCount = Rs1.RecordCount
            For I = 0 To Rs1.RecordCount - 1
                GridMRP.Grid.Rows(I).Cells(GrdTag_M_ItemName).Value = Rs1.Fields("iname").Value
                GridMRP.Grid.Rows(I).Cells(GrdTag_M_ItemCode).Value = Rs1.Fields("itemcode").Value
                GridMRP.Grid.Rows(I).Cells(GrdTag_M_ItemGrp).Value = Rs1.Fields("pgcode").Value
                ' The MRP is stored as formatted text, and the lookup below parses it back with
                ' CDbl.
                GridMRP.Grid.Rows(I).Cells(GrdTag_M_MRP).Value = KPCurrencyFormat(Rs1.Fields("MRP").Value, 2)
                ' Matches Type 5 entries by date, item and v1 equal to the row's MRP. For example,
                ' a row showing 120.50 only matches an entry whose v1 equals 120.5, so this
                ' depends on the formatted text converting back to the same number.
                strV = "SELECT *  FROM DateWisePriceStracture where Dated = " & _
                 C_MS.getLongDate(SetDateString_2_DateDDMM(txtDate5.TextBox1.Text, False)) & " and ItemCode = " & GridMRP.Grid.Rows(I).Cells(GrdTag_M_ItemCode).Value & " and v1 = " & CDbl(GridMRP.Grid.Rows(I).Cells(GrdTag_M_MRP).Value) & "  and Type = 5  "

                Rs2 = C_EQ.RunSqlQueryReturn(strV, 0)
                If (Rs2.RecordCount > 0) Then

                    ' For this tab, v2, v3 and v4 fill the three sale prices; v1 is the MRP
                    ' itself.
                    GridMRP.Grid.Rows(I).Cells(GrdTag_M_SalePrice1).Value = KPCurrencyFormat(Rs2.Fields("v2").Value, 2)
                    GridMRP.Grid.Rows(I).Cells(GrdTag_M_SalePrice2).Value = KPCurrencyFormat(Rs2.Fields("v3").Value, 2)
                    GridMRP.Grid.Rows(I).Cells(GrdTag_M_SalePrice3).Value = KPCurrencyFormat(Rs2.Fields("v4").Value, 2)
                Else
                    GridMRP.Grid.Rows(I).Cells(GrdTag_M_SalePrice1).Value = KPCurrencyFormat(0, 2)
                    GridMRP.Grid.Rows(I).Cells(GrdTag_M_SalePrice2).Value = KPCurrencyFormat(0, 2)
                    GridMRP.Grid.Rows(I).Cells(GrdTag_M_SalePrice3).Value = KPCurrencyFormat(0, 2)
                End If

                Rs1.MoveNext()
            Next
            For Each row As DataGridViewRow In GridMRP.Grid.Rows
                row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Closes the form without saving anything.
    ''' </summary>
    Private Sub CmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdQuit.Click


        Me.Close()

    End Sub

    ''' <summary>
    ''' Also only closes the form; no grid data is written here.
    ''' </summary>
    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()

    End Sub
End Class
