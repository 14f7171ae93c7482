' Pulls the stored parameter records for one item's lot into the voucher's current grid row, and
' rebuilds the per-row bin and parameter rows from them. The procedure first deletes the row's old
' parameter details, then reads every lot record with a positive main quantity. The first record
' alone resets the row's bin entry, writes its Para1–Para5 and BCN into tran2, reloads the row and
' inserts one VchBinItem line. Every record adds a VchItemParameterDetails line and refreshes the
' row's prices and quantity, so the last record's price is the one left showing. SqlQuoteText
' escapes each text value placed into these SQL strings.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region


    ''' <summary>
    ''' GridRowIndex is zero-based and is stored as ItemSrno GridRowIndex + 1. ItemCode defaults to
    ''' 0, which matches only records whose ItemCode is 0.
    ''' </summary>
    Private Sub LotParameter_setting(ByRef LotParameter As String, ByRef GridRowIndex As Integer, Optional ByRef ItemCode As Long = 0)
        Dim tRs, trs4 As New ADODB.Recordset

        Dim sql, BCN As String
        Dim i As Integer
        ' Clearing this row's details first keeps a repeated call from piling up duplicates. For
        ' example, GridRowIndex 2 clears ItemSrno 3.
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & FormID & "' and ItemSrno = " & GridRowIndex + 1 & " ", 1)


        ' PPrice is each record's unit price, for example amt 250 over Mqty 10 gives 25. MMqty is
        ' the lot's total main quantity, so every record carries the same value. The MQty > 0
        ' filter keeps zero-quantity records out, which also keeps the division from dividing by
        ' zero. Apostrophes in the lot number are doubled.
        sql = "SELECT  *,(amt/Mqty) as PPrice,(SELECT  sum(MQty)   FROM ParamLotNoDetails  where ItemCode = " & ItemCode & " and    LotNo = '" & Replace(LotParameter, "'", "''") & "' and MQty > 0 ) as MMqty  FROM ParamLotNoDetails  where ItemCode = " & ItemCode & " and    LotNo = '" & Replace(LotParameter, "'", "''") & "' and MQty > 0 "
        i = 0
        tRs = C_EQ.RunTmpSqlQueryReturn(sql, 1)

        ' If no lot record matches, only the delete above has run and the grid row keeps its
        ' values.
        Do While Not (tRs.EOF)
            ' This block runs only for the first record, while i is still 0.
            If i = 0 Then
                ' GridSrNo is the one-based position of the current row.
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)

                ' tran2 is updated before the reload below so that the reload picks up the new
                ' parameters and BCN.
                C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 SET  Para1 = '" & SqlQuoteText(tRs.Fields("Para1").Value) & "',Para2 = '" & SqlQuoteText(tRs.Fields("Para2").Value) & "',Para3 = '" & SqlQuoteText(tRs.Fields("Para3").Value) & "',Para4 = '" & SqlQuoteText(tRs.Fields("Para4").Value) & "',Para5 = '" & SqlQuoteText(tRs.Fields("Para5").Value) & "' , BCN = '" & SqlQuoteText(tRs.Fields("BCN").Value) & "'    where SrNo = " & KpGridW1.Grid.CurrentRow.Index & "  and FormID = '" & FormID & "'", 1)

                ' CvsetLoadDataFromInsertGrid reloads the row from the updated data before cvset
                ' is called.
                CvsetLoadDataFromInsertGrid(KpGridW1.Grid.CurrentRow.Index)

                cvset()

                ' These first-record quantities feed the bin insert; the loop later replaces
                ' MainQty with the lot total.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = CDbl(tRs.Fields("MQty").Value)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = CDbl(tRs.Fields("AQty").Value)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = CDbl(tRs.Fields("SQty").Value)

                ' When txtMatCent2 is hidden, both bin columns use the bin of the row's material
                ' centre. Otherwise the second bin column is derived from vchData.Party. The
                ' quantities include free units, and NetAmt fills three columns.
                If txtMatCent2.Visible = False Then
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", " & i & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                Else
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", " & i & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
                End If


            End If


            BCN = ""
            If IsDBNull(tRs.Fields("BCN").Value) = False Then
                BCN = tRs.Fields("BCN").Value
            End If


            ' One detail line is written per lot record. PPrice is repeated as the price for the
            ' main, alternate and sub units, and Amt fills several amount columns. Both date
            ' columns take the voucher date, formatted dd-MMM-yyyy and wrapped in #. Null text
            ' fields become empty strings.
            C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & vchData.VchCode & "," & vchData.VchType & ",0,0,'',#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " & tRs.Fields("ItemCode").Value & " ," & vchData.MatCent & "," & vchData.Party & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & KpGridW1.Grid.CurrentRow.Index + 1 & " , 1, " & CDbl(tRs.Fields("MQty").Value) & ", " & CDbl(tRs.Fields("PPrice").Value) & ", " & CDbl(tRs.Fields("AQty").Value) & " , " & CDbl(tRs.Fields("PPrice").Value) & " , " & CDbl(tRs.Fields("SQty").Value) & ", " & CDbl(tRs.Fields("PPrice").Value) & " , " & CDbl(tRs.Fields("MRP").Value) & ", " & CDbl(tRs.Fields("SalePrice1").Value) & ", " & CDbl(tRs.Fields("SalePrice2").Value) & ", " & CDbl(tRs.Fields("SalePrice3").Value) & ", '' , '" & SqlQuoteText(tRs.Fields("Para1").Value) & "', '" & SqlQuoteText(tRs.Fields("Para2").Value) & "', '" & SqlQuoteText(tRs.Fields("Para3").Value) & "', '" & SqlQuoteText(tRs.Fields("Para4").Value) & "', '" & SqlQuoteText(tRs.Fields("Para5").Value) & "', " & CDbl(tRs.Fields("PPrice").Value) & " , " & 0 & " , " & 0 & " , " & CDbl(tRs.Fields("Amt").Value * 1) & " , '" & SqlQuoteText(tRs.Fields("BCN").Value) & "', 0, '" & SqlQuoteText(tRs.Fields("Lotno").Value) & "', " & vchData.Party & " , " & CDbl(tRs.Fields("Amt").Value * 1) & ", 0, " & CDbl(tRs.Fields("Amt").Value * 1) & " , " & CDbl(tRs.Fields("PPrice").Value * 1) & " , " & CDbl(tRs.Fields("Amt").Value * 1) & ", #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , '" & SqlQuoteText(tRs.Fields("BCN").Value) & "',0,0,0," & vchData.MatCent & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & ",'" & SqlQuoteText(tRs.Fields("TrackingID").Value) & "','','','') ", 1)



            ' Prices are formatted to the configured item-price decimals and then copied into
            ' vchData, so the stored data matches the grid. Each pass overwrites them, so the last
            ' record's PPrice remains.
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(tRs.Fields("PPrice").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(tRs.Fields("PPrice").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            vchData.GridInfo(tmpR1).ListPriceMU = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
            vchData.GridInfo(tmpR1).NetPriceAllUnit = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value

            ' MainQty and Qty both get the lot total, for example 10 for records of 4 and 6. The
            ' SubQty recalculation then runs on these values.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(tRs.Fields("MMqty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(tRs.Fields("MMqty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            GridCellEditCalculate(GrdTag_SubQty, 0, False)

            ' Counting records here is what limits the first-record block to a single pass.
            i = i + 1
            tRs.MoveNext()
        Loop


        tRs.Close()

    End Sub

    ''' <summary>
    ''' Makes a value usable inside a quoted SQL literal. Nothing or DBNull becomes an empty string,
    ''' and any other value is turned into text with its apostrophes doubled, so it's becomes it''s.
    ''' </summary>
    Private Function SqlQuoteText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then
            Return ""
        End If
        Return Replace(CStr(value), "'", "''")
    End Function

End Class
