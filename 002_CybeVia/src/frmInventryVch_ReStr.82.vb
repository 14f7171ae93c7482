' Takes a batch number entered on a voucher grid row, looks up one stock-parameter record for that
' batch with a positive main quantity, and copies its details into the voucher's working tables
' and the grid. BatchParameter_setting clears the row's earlier parameter and bin entries, then
' updates tran2 with the batch's parameter fields and refreshes the grid row through
' CvsetLoadDataFromInsertGrid and cvset. It then writes one VchBinItem row and one
' VchItemParameterDetails row, sets the row's price and quantity cells, and reruns the grid
' calculation. SqlText and SqlDate turn recordset field values into the text and date literals
' that these concatenated SQL strings need.
Imports System.Data.SqlClient
Imports ADODB

Imports BarcodeLib.Barcode

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' GridRowIndex is zero-based, since it is stored as ItemSrno = GridRowIndex + 1. An ItemCode
    ''' of 0 means the batch is matched for any item. Only the first delete uses GridRowIndex. Every
    ''' later step reads and writes the grid's current row, so both should point at the same row for
    ''' the deleted and re-inserted serial numbers to agree.
    ''' </summary>
    Private Sub BatchParameter_setting(ByRef BatchParameter As String, ByRef GridRowIndex As Integer, Optional ByRef ItemCode As Long = 0)
        Dim mRs As Recordset
        Dim mStr As String

        mRs = New Recordset

        ' Clears this row's earlier parameter details first, so that entering another batch on the
        ' same row does not leave two entries. This runs even when no stock record is found, so an
        ' unknown batch leaves the row with no parameter details at all.
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & FormID & "' and ItemSrno = " & GridRowIndex + 1 & " ", 1)

        ' Replace doubles any single quote in the batch number before it goes into the literal.
        ' With ItemCode 0 the item filter is left out. With ItemCode 125 the text " and ItemCode =
        ' 125 " is appended. Because of top 1, at most one record comes back.
        mStr = "SELECT top 1 *  FROM ItemParameterDetails  where    BatchNo = '" & Replace(BatchParameter, "'", "''") & "' and MainQty > 0 " & If(ItemCode <> 0, " and ItemCode = " & ItemCode & " ", "")


        mRs = C_EQ.RunSqlQueryReturn(mStr, 1)

        ' Runs zero or one time, because the query returns at most one row. When no record
        ' matches, nothing below runs and the grid row is left unchanged apart from the delete
        ' above.
        Do While mRs.EOF = False

            ' Removes any bin entry for this grid serial number, which is the current row index +
            ' 1, so that the insert below replaces it rather than adding to it.
            C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)

            ' Copies Para1–Para5 and BCN from the batch record onto the voucher line. SqlText
            ' turns null fields into empty text and doubles quotes. The WHERE clause matches SrNo
            ' to the current row index as it is, with no + 1 added.
            C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 SET  Para1 = '" & SqlText(mRs.Fields("Para1").Value) & "',Para2 = '" & SqlText(mRs.Fields("Para2").Value) & "',Para3 = '" & SqlText(mRs.Fields("Para3").Value) & "',Para4 = '" & SqlText(mRs.Fields("Para4").Value) & "',Para5 = '" & SqlText(mRs.Fields("Para5").Value) & "' , BCN = '" & SqlText(mRs.Fields("BCN").Value) & "'    where SrNo = " & KpGridW1.Grid.CurrentRow.Index & "  and FormID = '" & FormID & "'", 1)

            ' Reloads the current grid row after the tran2 update so that the grid reflects the
            ' new parameter values. cvset is then called on the refreshed data.
            CvsetLoadDataFromInsertGrid(KpGridW1.Grid.CurrentRow.Index)

            cvset()


            ' The visibility of txtMatCent2 decides the last bin code in the bin row. When it is
            ' hidden, both bin codes come from the default bin of the row's MatCentCode. When it
            ' is shown, the second code comes from the default bin for vchData.Party.
            If txtMatCent2.Visible = False Then

                ' Values are positional, with no column list, so their order must follow the
                ' table's column order. Each quantity is the paid quantity plus the free quantity,
                ' so MainQty 5 with FreeMU 1 gives 6. NetAmt is written into three columns,
                ' followed by two zeros.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1 ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & CStr(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," _
                                     & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," _
                                     & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)

            Else

                ' Same row as the other branch, except that the second bin code is taken from
                ' vchData.Party instead of from the material centre.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1 ," & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," & CStr(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," & C_MS.MasterMC2BinDefCode(vchData.Party) & "," _
                                          & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," _
                                          & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            End If


            ' ParameterPriceLst chooses which stock sale price goes into the two price columns
            ' near the end of the insert and into the grid's price cells. 0 uses SalePrice1, 1
            ' uses SalePrice2, and both 2 and 3 use SalePrice3. For any other value, no parameter
            ' row is inserted and the price cells keep their values, but the quantity is still
            ' reset to 1 and the row is recalculated below.
            If vchData.ParameterPriceLst = 0 Then

                ' Builds a positional row from the voucher header, the grid row and the stock
                ' record. The voucher date is written twice as a # literal in dd-MMM-yyyy form.
                ' The item serial is the current row index + 1. Grid quantities are paired with
                ' the stock prices, and expiry and manufacture dates pass through SqlDate so that
                ' missing dates become Null. CDbl on a null price field would raise an error here,
                ' because only the text and date fields are null-guarded.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & vchData.VchCode & "," & vchData.VchType & ",0,0,'',#" _
                               & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " _
                               & mRs.Fields("ItemCode").Value & " ," & mRs.Fields("MasterCode1").Value _
                               & "," & vchData.Party & "," & mRs.Fields("BinCode").Value _
                               & "," & CInt(KpGridW1.Grid.CurrentRow.Index + 1) & " , 1, " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * 1 & ", " & CDbl(mRs.Fields("MainPrice").Value) & ", " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * 1 & " , " & CDbl(mRs.Fields("AltPrice").Value) _
                               & " , " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * 1 & ", " & CDbl(mRs.Fields("SubPrice").Value) & " , " & CDbl(mRs.Fields("MRP").Value) _
                               & ", " & CDbl(mRs.Fields("SalePrice1").Value) & ", " & CDbl(mRs.Fields("SalePrice2").Value) & ", " & CDbl(mRs.Fields("SalePrice3").Value) _
                               & ", '" & SqlText(mRs.Fields("Narration").Value) & "' , '" & SqlText(mRs.Fields("Para1").Value) & "', '" & SqlText(mRs.Fields("Para2").Value) & "', '" & SqlText(mRs.Fields("Para3").Value) & "', '" & SqlText(mRs.Fields("Para4").Value) & "', '" & SqlText(mRs.Fields("Para5").Value) & "', " & CDbl(mRs.Fields("ListPrice").Value) & " , " & mRs.Fields("Discount").Value & " , " & mRs.Fields("Markup").Value & " , " & CDbl(mRs.Fields("Amount").Value * 1) & " , '" & SqlText(mRs.Fields("BCN").Value) & "', 0, '" & SqlText(mRs.Fields("Lotno").Value) & "', " & mRs.Fields("Supplier").Value & " , " & CDbl(mRs.Fields("v1").Value * 1) & ", 0, " & CDbl(mRs.Fields("v3").Value * 1) & " , " & CDbl(mRs.Fields("SalePrice1").Value) & " , " & CDbl(mRs.Fields("SalePrice1").Value * 1) _
                               & ", " & SqlDate(mRs.Fields("ExpDated").Value) & " , " & SqlDate(mRs.Fields("MfgDated").Value) _
                    & " , '" & SqlText(mRs.Fields("BatchNo").Value) & "',0,0,0," & vchData.Party & "," & mRs.Fields("BinCode").Value & ",'','','','') ", 1)

                ' These price cells are written on row tmpR1, not on the current row index used by
                ' the inserts above. Each value is formatted to the configured item price
                ' decimals.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(mRs.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(mRs.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)


            ElseIf vchData.ParameterPriceLst = 1 Then

                ' Same insert as the SalePrice1 branch, except that SalePrice2 fills the two
                ' chosen-price columns.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & vchData.VchCode & "," & vchData.VchType & ",0,0,'',#" _
                               & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " _
                               & mRs.Fields("ItemCode").Value & " ," & mRs.Fields("MasterCode1").Value _
                               & "," & vchData.Party & "," & mRs.Fields("BinCode").Value _
                               & "," & CInt(KpGridW1.Grid.CurrentRow.Index + 1) & " , 1, " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * 1 & ", " & CDbl(mRs.Fields("MainPrice").Value) & ", " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * 1 & " , " & CDbl(mRs.Fields("AltPrice").Value) _
                               & " , " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * 1 & ", " & CDbl(mRs.Fields("SubPrice").Value) & " , " & CDbl(mRs.Fields("MRP").Value) _
                               & ", " & CDbl(mRs.Fields("SalePrice1").Value) & ", " & CDbl(mRs.Fields("SalePrice2").Value) & ", " & CDbl(mRs.Fields("SalePrice3").Value) _
                               & ", '" & SqlText(mRs.Fields("Narration").Value) & "' , '" & SqlText(mRs.Fields("Para1").Value) & "', '" & SqlText(mRs.Fields("Para2").Value) & "', '" & SqlText(mRs.Fields("Para3").Value) & "', '" & SqlText(mRs.Fields("Para4").Value) & "', '" & SqlText(mRs.Fields("Para5").Value) & "', " & CDbl(mRs.Fields("ListPrice").Value) & " , " & mRs.Fields("Discount").Value & " , " & mRs.Fields("Markup").Value & " , " & CDbl(mRs.Fields("Amount").Value * 1) & " , '" & SqlText(mRs.Fields("BCN").Value) & "', 0, '" & SqlText(mRs.Fields("Lotno").Value) & "', " & mRs.Fields("Supplier").Value & " , " & CDbl(mRs.Fields("v1").Value * 1) & ", 0, " & CDbl(mRs.Fields("v3").Value * 1) & " , " & CDbl(mRs.Fields("SalePrice2").Value) & " , " & CDbl(mRs.Fields("SalePrice2").Value * 1) _
                               & ", " & SqlDate(mRs.Fields("ExpDated").Value) & " , " & SqlDate(mRs.Fields("MfgDated").Value) _
                    & " , '" & SqlText(mRs.Fields("BatchNo").Value) & "',0,0,0," & vchData.Party & "," & mRs.Fields("BinCode").Value & ",'','','','') ", 1)


                ' Puts SalePrice2 into the list price and net price cells, formatted to the
                ' configured item price decimals.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(mRs.Fields("SalePrice2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(mRs.Fields("SalePrice2").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            ElseIf vchData.ParameterPriceLst = 2 Then


                ' Same insert again, with SalePrice3 in the chosen-price columns.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & vchData.VchCode & "," & vchData.VchType & ",0,0,'',#" _
                               & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " _
                               & mRs.Fields("ItemCode").Value & " ," & mRs.Fields("MasterCode1").Value _
                               & "," & vchData.Party & "," & mRs.Fields("BinCode").Value _
                               & "," & CInt(KpGridW1.Grid.CurrentRow.Index + 1) & " , 1, " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * 1 & ", " & CDbl(mRs.Fields("MainPrice").Value) & ", " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * 1 & " , " & CDbl(mRs.Fields("AltPrice").Value) _
                               & " , " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * 1 & ", " & CDbl(mRs.Fields("SubPrice").Value) & " , " & CDbl(mRs.Fields("MRP").Value) _
                               & ", " & CDbl(mRs.Fields("SalePrice1").Value) & ", " & CDbl(mRs.Fields("SalePrice2").Value) & ", " & CDbl(mRs.Fields("SalePrice3").Value) _
                               & ", '" & SqlText(mRs.Fields("Narration").Value) & "' , '" & SqlText(mRs.Fields("Para1").Value) & "', '" & SqlText(mRs.Fields("Para2").Value) & "', '" & SqlText(mRs.Fields("Para3").Value) & "', '" & SqlText(mRs.Fields("Para4").Value) & "', '" & SqlText(mRs.Fields("Para5").Value) & "', " & CDbl(mRs.Fields("ListPrice").Value) & " , " & mRs.Fields("Discount").Value & " , " & mRs.Fields("Markup").Value & " , " & CDbl(mRs.Fields("Amount").Value * 1) & " , '" & SqlText(mRs.Fields("BCN").Value) & "', 0, '" & SqlText(mRs.Fields("Lotno").Value) & "', " & mRs.Fields("Supplier").Value & " , " & CDbl(mRs.Fields("v1").Value * 1) & ", 0, " & CDbl(mRs.Fields("v3").Value * 1) & " , " & CDbl(mRs.Fields("SalePrice3").Value) & " , " & CDbl(mRs.Fields("SalePrice3").Value * 1) _
                               & ", " & SqlDate(mRs.Fields("ExpDated").Value) & " , " & SqlDate(mRs.Fields("MfgDated").Value) _
                    & " , '" & SqlText(mRs.Fields("BatchNo").Value) & "',0,0,0," & vchData.Party & "," & mRs.Fields("BinCode").Value & ",'','','','') ", 1)


                ' Puts SalePrice3 into the price cells.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(mRs.Fields("SalePrice3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(mRs.Fields("SalePrice3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)


            ElseIf vchData.ParameterPriceLst = 3 Then


                ' Identical to the ParameterPriceLst = 2 branch: SalePrice3 fills the chosen-price
                ' columns.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & vchData.VchCode & "," & vchData.VchType & ",0,0,'',#" _
                               & Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " _
                               & mRs.Fields("ItemCode").Value & " ," & mRs.Fields("MasterCode1").Value _
                               & "," & vchData.Party & "," & mRs.Fields("BinCode").Value _
                               & "," & CInt(KpGridW1.Grid.CurrentRow.Index + 1) & " , 1, " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * 1 & ", " & CDbl(mRs.Fields("MainPrice").Value) & ", " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * 1 & " , " & CDbl(mRs.Fields("AltPrice").Value) _
                               & " , " & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * 1 & ", " & CDbl(mRs.Fields("SubPrice").Value) & " , " & CDbl(mRs.Fields("MRP").Value) _
                               & ", " & CDbl(mRs.Fields("SalePrice1").Value) & ", " & CDbl(mRs.Fields("SalePrice2").Value) & ", " & CDbl(mRs.Fields("SalePrice3").Value) _
                               & ", '" & SqlText(mRs.Fields("Narration").Value) & "' , '" & SqlText(mRs.Fields("Para1").Value) & "', '" & SqlText(mRs.Fields("Para2").Value) & "', '" & SqlText(mRs.Fields("Para3").Value) & "', '" & SqlText(mRs.Fields("Para4").Value) & "', '" & SqlText(mRs.Fields("Para5").Value) & "', " & CDbl(mRs.Fields("ListPrice").Value) & " , " & mRs.Fields("Discount").Value & " , " & mRs.Fields("Markup").Value & " , " & CDbl(mRs.Fields("Amount").Value * 1) & " , '" & SqlText(mRs.Fields("BCN").Value) & "', 0, '" & SqlText(mRs.Fields("Lotno").Value) & "', " & mRs.Fields("Supplier").Value & " , " & CDbl(mRs.Fields("v1").Value * 1) & ", 0, " & CDbl(mRs.Fields("v3").Value * 1) & " , " & CDbl(mRs.Fields("SalePrice3").Value) & " , " & CDbl(mRs.Fields("SalePrice3").Value * 1) _
                               & ", " & SqlDate(mRs.Fields("ExpDated").Value) & " , " & SqlDate(mRs.Fields("MfgDated").Value) _
                    & " , '" & SqlText(mRs.Fields("BatchNo").Value) & "',0,0,0," & vchData.Party & "," & mRs.Fields("BinCode").Value & ",'','','','') ", 1)

                ' Puts SalePrice3 into the price cells, exactly as in the previous branch.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(mRs.Fields("SalePrice3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(mRs.Fields("SalePrice3").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

            End If

            ' Sets the main quantity and the quantity to 1, formatted to the configured quantity
            ' decimals. The bin row and parameter row above were already built from the grid
            ' quantities as they stood before this reset.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)

            ' Reruns the grid's cell-edit calculation for the SubQty column, so that the row's
            ' amounts are recomputed from the new price and the quantity of 1.
            GridCellEditCalculate(GrdTag_SubQty, 0, False)
            ' With top 1 in the query, this moves past the only record and ends the loop.
            mRs.MoveNext()
        Loop
        ' Reached whether or not a record was found, so the recordset is always closed here.
        mRs.Close()
    End Sub

    ''' <summary>
    ''' Formats a recordset value for a quoted SQL text literal. Nothing and DBNull become empty
    ''' text. Anything else goes through CStr, and each single quote is doubled, so A'B becomes
    ''' A''B, which keeps the surrounding quotes balanced.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
        Return Replace(CStr(Value), "'", "''")
    End Function

    ''' <summary>
    ''' Converts a field value to a # date literal in dd-MMM-yyyy form, or to Null when the value
    ''' is Nothing or DBNull.
    ''' </summary>
    Private Function SqlDate(ByVal Value As Object) As String
        If Value Is Nothing OrElse IsDBNull(Value) Then Return "Null"
        ' CDate raises an error for a value that cannot be read as a date. The MMM part is the
        ' abbreviated month name from the current culture, so the literal's text follows the
        ' machine's regional settings.
        Return "#" & Format(CDate(Value), "dd-MMM-yyyy") & "#"
    End Function


End Class
