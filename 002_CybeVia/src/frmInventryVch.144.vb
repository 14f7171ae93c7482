' Matches a BCN value for a line of the consumed grid against stock rows in ItemParameterDetails,
' then writes temporary bin and parameter rows for that line keyed by FormID and a 1000-offset
' serial. Data flows from the stock record and the grid's current quantity cells into VchBinItem
' and VchItemParameterDetails through RunTmpSqlQueryExecute. The record's sale price, picked by
' vchData.ParameterPriceLst, is then shown in the grid. The line's quantity is set to 1 and
' GridCellEditCalculate_Consumed recomputes it, so the inserts must run before that reset or they
' would record 1 instead of the entered quantity.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form
#Region "BCN Section"
    ''' <summary>
    ''' Appending "" turns the value into a string, so Nothing becomes empty. Each single quote is
    ''' then doubled so the text can sit inside a quoted SQL literal; for example ab'c becomes
    ''' ab''c. Every text field the routine below takes from the stock record goes through this, as
    ''' does the BCN in the lookup.
    ''' </summary>
    Private Function SqlQuoted(ByVal Value As Object) As String
        Return Replace(Value & "", "'", "''")
    End Function

    ''' <summary>
    ''' Only the first step uses GridRowIndex. Every later insert and grid read uses
    ''' KpGridConsumed.Grid.CurrentRow, and the prices go to row tmpR1, so callers rely on those
    ''' pointing at the line being edited. Exceptions from the inserts are not caught here; they
    ''' propagate after the recordset is closed.
    ''' </summary>
    Private Sub BCNParameter_setting_Consumed(ByRef BCNParameter As String, _
                                          ByRef GridRowIndex As Integer, Optional ByRef ItemCode As Long = 0)
        Dim rs As New ADODB.Recordset
        Dim SQ1 As String
        ' The old parameter rows are deleted before the lookup. If no stock record matches, the
        ' loop never runs, so the line is left with no parameter rows and its price and quantity
        ' unchanged. A consumed line's ItemSrno is 1000 + its 1-based row, so row index 0 is
        ' ItemSrno 1001.
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & FormID & "' and ItemSrno = " & (1000 + GridRowIndex + 1) & " ", 1)

        ' With top 1 the loop below runs at most once. MainQty > 0 skips records with no main
        ' quantity, and since there is no ORDER BY, the database decides which matching record
        ' comes back.
        SQ1 = "SELECT top 1 *  FROM ItemParameterDetails  where    BCN = '" & SqlQuoted(BCNParameter) & "' and MainQty > 0 "
        rs = GlobalConstant.C_EQ.RunSqlQueryReturn(SQ1, 1)

        ' The Try starts after the query, so if RunSqlQueryReturn throws there is no recordset to
        ' close.
        Try
        ' A single pass does the whole job: it replaces the bin row, adds one parameter row, sets
        ' the prices and resets the quantity.
        Do While Not rs.EOF

            ' The bin row is keyed by the same 1000 + row + 1 serial as the parameter rows, here
            ' taken from the current row. Deleting it first keeps exactly one bin row per consumed
            ' line, even when a BCN is entered again.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & _
                              "' and GridSrNo = " & (1000 + KpGridConsumed.Grid.CurrentRow.Index + 1) & " ", 1)

            ' The two inserts differ only in the second bin code. While txtMatCent2 is hidden,
            ' both bin columns get the default bin of the line's own MatCentCode. Otherwise the
            ' second column uses the default bin of vchData.Party.
            If txtMatCent2.Visible = False Then
                ' The quantity columns add each free quantity to its paid one before
                ' concatenation, since + binds tighter than &. For example, MainQty 5 and FreeMU 1
                ' write 6. NetAmt is written into three columns, followed by two zeros.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & _
                              "'," & (1000 + KpGridConsumed.Grid.CurrentRow.Index + 1) & ", 1 ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & _
                              "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                ' This matches the insert above, except that the second bin code comes from
                ' vchData.Party.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & _
                             "'," & (1000 + KpGridConsumed.Grid.CurrentRow.Index + 1) & ", 1 ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode & _
                             "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.GridInfoConsumed(KpGridConsumed.Grid.CurrentRow.Index).MatCentCode) & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            End If

            ' The branches build the same parameter row and differ only in which sale price fills
            ' the two price columns near the end and the grid cells. Value 0 picks SalePrice1, 1
            ' picks SalePrice2, and both 2 and 3 pick SalePrice3. Any other value writes no
            ' parameter row and leaves the grid prices unchanged, but the bin row and the quantity
            ' reset below still happen.
            If vchData.ParameterPriceLst = 0 Then
                ' The grid quantities are negated, as are Amount, v1 and v3, so the consumed line
                ' counts against stock. For example, MainQty 5 is stored as -5 and an Amount of
                ' 250 as -250. The voucher, expiry and manufacturing dates are written as
                ' #dd-MMM-yyyy# literals. The chosen sale price goes in once as is and once
                ' negated.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & vchData.VchCode & "," & vchData.VchType & _
                              ",0,0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & rs.Fields("ItemCode").Value & " ," & _
                    rs.Fields("MasterCode1").Value & "," & 0 & "," & rs.Fields("BinCode").Value & "," & (1000 + KpGridConsumed.Grid.CurrentRow.Index + 1) & " , 1, " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * -1 & ", " & CDbl(rs.Fields("MainPrice").Value) & ", " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * -1 & " , " & CDbl(rs.Fields("AltPrice").Value) & " , " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * -1 & ", " & CDbl(rs.Fields("SubPrice").Value) & " , " & CDbl(rs.Fields("MRP").Value) & ", " & CDbl(rs.Fields("SalePrice1").Value) & ", " & CDbl(rs.Fields("SalePrice2").Value) & ", " & CDbl(rs.Fields("SalePrice3").Value) & ", '" & SqlQuoted(rs.Fields("Narration").Value) & "' , '" & SqlQuoted(rs.Fields("Para1").Value) & "', '" & SqlQuoted(rs.Fields("Para2").Value) & "', '" & SqlQuoted(rs.Fields("Para3").Value) & "', '" & SqlQuoted(rs.Fields("Para4").Value) & "', '" & SqlQuoted(rs.Fields("Para5").Value) & "', " & CDbl(rs.Fields("ListPrice").Value) & " , " & rs.Fields("Discount").Value & " , " & rs.Fields("Markup").Value & " , " & CDbl(rs.Fields("Amount").Value * -1) & " , '" & SqlQuoted(rs.Fields("BCN").Value) & "', 0, '" & SqlQuoted(vchData.Vchno) & "', " & rs.Fields("Supplier").Value & " , " & CDbl(rs.Fields("v1").Value * -1) & ", 0, " & CDbl(rs.Fields("v3").Value * -1) & " , " & CDbl(rs.Fields("SalePrice1").Value) & " , " & CDbl(rs.Fields("SalePrice1").Value * -1) & ", #" & Format(CDate(rs.Fields("ExpDated").Value), "dd-MMM-yyyy") & "# , #" & Format(CDate(rs.Fields("MfgDated").Value), "dd-MMM-yyyy") & "# , '" & SqlQuoted(rs.Fields("BatchNo").Value) & "',0,0,0," & 0 & "," & rs.Fields("BinCode").Value & ",'','','','" & SqlQuoted(rs.Fields("HSNNo").Value) & "') ", 1)
                ' List price and net price per unit both get SalePrice1, rounded to
                ' ItemPriceDecimal places by KPCurrencyFormat.
                KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice1").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice1").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ElseIf vchData.ParameterPriceLst = 1 Then
                ' This matches the SalePrice1 branch, except that SalePrice2 fills the two price
                ' columns.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & vchData.VchCode & "," & vchData.VchType & _
                              ",0,0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & rs.Fields("ItemCode").Value & " ," & _
                      rs.Fields("MasterCode1").Value & "," & 0 & "," & rs.Fields("BinCode").Value & "," & (1000 + KpGridConsumed.Grid.CurrentRow.Index + 1) & " , 1, " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * -1 & ", " & CDbl(rs.Fields("MainPrice").Value) & ", " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * -1 & " , " & CDbl(rs.Fields("AltPrice").Value) & " , " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * -1 & ", " & CDbl(rs.Fields("SubPrice").Value) & " , " & CDbl(rs.Fields("MRP").Value) & ", " & CDbl(rs.Fields("SalePrice1").Value) & ", " & CDbl(rs.Fields("SalePrice2").Value) & ", " & CDbl(rs.Fields("SalePrice3").Value) & ", '" & SqlQuoted(rs.Fields("Narration").Value) & "' , '" & SqlQuoted(rs.Fields("Para1").Value) & "', '" & SqlQuoted(rs.Fields("Para2").Value) & "', '" & SqlQuoted(rs.Fields("Para3").Value) & "', '" & SqlQuoted(rs.Fields("Para4").Value) & "', '" & SqlQuoted(rs.Fields("Para5").Value) & "', " & CDbl(rs.Fields("ListPrice").Value) & " , " & rs.Fields("Discount").Value & " , " & rs.Fields("Markup").Value & " , " & CDbl(rs.Fields("Amount").Value * -1) & " , '" & SqlQuoted(rs.Fields("BCN").Value) & "', 0, '" & SqlQuoted(vchData.Vchno) & "', " & rs.Fields("Supplier").Value & " , " & CDbl(rs.Fields("v1").Value * -1) & ", 0, " & CDbl(rs.Fields("v3").Value * -1) & " , " & CDbl(rs.Fields("SalePrice2").Value) & " , " & CDbl(rs.Fields("SalePrice2").Value * -1) & ", #" & Format(CDate(rs.Fields("ExpDated").Value), "dd-MMM-yyyy") & "# , #" & Format(CDate(rs.Fields("MfgDated").Value), "dd-MMM-yyyy") & "# , '" & SqlQuoted(rs.Fields("BatchNo").Value) & "',0,0,0," & 0 & "," & rs.Fields("BinCode").Value & ",'','','','" & SqlQuoted(rs.Fields("HSNNo").Value) & "') ", 1)
                ' If SalePrice2 is 40, both cells show 40 formatted to ItemPriceDecimal places.
                KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice2").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice2").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf vchData.ParameterPriceLst = 2 Then
                ' This matches the branches above, with SalePrice3 as the chosen price.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & vchData.VchCode & "," & vchData.VchType & _
                              ",0,0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & rs.Fields("ItemCode").Value & " ," & _
                      rs.Fields("MasterCode1").Value & "," & 0 & "," & rs.Fields("BinCode").Value & "," & (1000 + KpGridConsumed.Grid.CurrentRow.Index + 1) & " , 1, " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * -1 & ", " & CDbl(rs.Fields("MainPrice").Value) & ", " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * -1 & " , " & CDbl(rs.Fields("AltPrice").Value) & " , " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * -1 & ", " & CDbl(rs.Fields("SubPrice").Value) & " , " & CDbl(rs.Fields("MRP").Value) & ", " & CDbl(rs.Fields("SalePrice1").Value) & ", " & CDbl(rs.Fields("SalePrice2").Value) & ", " & CDbl(rs.Fields("SalePrice3").Value) & ", '" & SqlQuoted(rs.Fields("Narration").Value) & "' , '" & SqlQuoted(rs.Fields("Para1").Value) & "', '" & SqlQuoted(rs.Fields("Para2").Value) & "', '" & SqlQuoted(rs.Fields("Para3").Value) & "', '" & SqlQuoted(rs.Fields("Para4").Value) & "', '" & SqlQuoted(rs.Fields("Para5").Value) & "', " & CDbl(rs.Fields("ListPrice").Value) & " , " & rs.Fields("Discount").Value & " , " & rs.Fields("Markup").Value & " , " & CDbl(rs.Fields("Amount").Value * -1) & " , '" & SqlQuoted(rs.Fields("BCN").Value) & "', 0, '" & SqlQuoted(vchData.Vchno) & "', " & rs.Fields("Supplier").Value & " , " & CDbl(rs.Fields("v1").Value * -1) & ", 0, " & CDbl(rs.Fields("v3").Value * -1) & " , " & CDbl(rs.Fields("SalePrice3").Value) & " , " & CDbl(rs.Fields("SalePrice3").Value * -1) & ", #" & Format(CDate(rs.Fields("ExpDated").Value), "dd-MMM-yyyy") & "# , #" & Format(CDate(rs.Fields("MfgDated").Value), "dd-MMM-yyyy") & "# , '" & SqlQuoted(rs.Fields("BatchNo").Value) & "',0,0,0," & 0 & "," & rs.Fields("BinCode").Value & ",'','','','" & SqlQuoted(rs.Fields("HSNNo").Value) & "') ", 1)
                KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice3").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice3").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf vchData.ParameterPriceLst = 3 Then
                ' List 3 repeats the SalePrice3 row of list 2 exactly, so both values give the
                ' same result.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & vchData.VchCode & "," & vchData.VchType & _
                              ",0,0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & rs.Fields("ItemCode").Value & " ," & _
                      rs.Fields("MasterCode1").Value & "," & 0 & "," & rs.Fields("BinCode").Value & "," & (1000 + KpGridConsumed.Grid.CurrentRow.Index + 1) & " , 1, " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * -1 & ", " & CDbl(rs.Fields("MainPrice").Value) & ", " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * -1 & " , " & CDbl(rs.Fields("AltPrice").Value) & " , " & CDbl(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * -1 & ", " & CDbl(rs.Fields("SubPrice").Value) & " , " & CDbl(rs.Fields("MRP").Value) & ", " & CDbl(rs.Fields("SalePrice1").Value) & ", " & CDbl(rs.Fields("SalePrice2").Value) & ", " & CDbl(rs.Fields("SalePrice3").Value) & ", '" & SqlQuoted(rs.Fields("Narration").Value) & "' , '" & SqlQuoted(rs.Fields("Para1").Value) & "', '" & SqlQuoted(rs.Fields("Para2").Value) & "', '" & SqlQuoted(rs.Fields("Para3").Value) & "', '" & SqlQuoted(rs.Fields("Para4").Value) & "', '" & SqlQuoted(rs.Fields("Para5").Value) & "', " & CDbl(rs.Fields("ListPrice").Value) & " , " & rs.Fields("Discount").Value & " , " & rs.Fields("Markup").Value & " , " & CDbl(rs.Fields("Amount").Value * -1) & " , '" & SqlQuoted(rs.Fields("BCN").Value) & "', 0, '" & SqlQuoted(vchData.Vchno) & "', " & rs.Fields("Supplier").Value & " , " & CDbl(rs.Fields("v1").Value * -1) & ", 0, " & CDbl(rs.Fields("v3").Value * -1) & " , " & CDbl(rs.Fields("SalePrice3").Value) & " , " & CDbl(rs.Fields("SalePrice3").Value * -1) & ", #" & Format(CDate(rs.Fields("ExpDated").Value), "dd-MMM-yyyy") & "# , #" & Format(CDate(rs.Fields("MfgDated").Value), "dd-MMM-yyyy") & "# , '" & SqlQuoted(rs.Fields("BatchNo").Value) & "',0,0,0," & 0 & "," & rs.Fields("BinCode").Value & ",'','','','" & SqlQuoted(rs.Fields("HSNNo").Value) & "') ", 1)
                ' The price cells get SalePrice3, the same as list 2.
                KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice3").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(CDbl(rs.Fields("SalePrice3").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' The quantity is reset only after both inserts have read the grid quantities. Moving
            ' this line above them would store 1 and -1 instead of the entered amounts. This uses
            ' CurrentCell.RowIndex, while the inserts use CurrentRow.Index.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ' With the quantity and price in place, the consumed-grid calculation is run as if
            ' SubQty had just been edited, so the line's dependent figures are recomputed.
            GridCellEditCalculate_Consumed(GrdTag_SubQty, 0, False)
            ' Because of top 1, this always ends the loop after one pass.
            rs.MoveNext()
        Loop

        Finally
        ' This runs whether or not an insert or a grid update throws, so the recordset opened by
        ' the lookup is always closed.
        rs.Close()
        End Try

    End Sub
#End Region
End Class
