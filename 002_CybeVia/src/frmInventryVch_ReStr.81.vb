' Fills one row of the voucher grid from the newest matching stock record in ItemParameterDetails
' whose BCN equals the given text. BCNParameter_setting clears the row's old parameter and bin
' records, copies the record's Para1–Para5 and BCN into tran2, and writes a new VchBinItem row and
' a new VchItemParameterDetails row. It then sets the row's price cells from the sale price chosen
' by vchData.ParameterPriceLst, overridden by a date-wise price for the batch when one applies. It
' finishes by setting the row quantity to 1 and recalculating. EscapeSqlText doubles single quotes
' in every text value put inside the SQL strings.
Imports ADODB
Imports VB = Microsoft.VisualBasic

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' GridRowIndex picks the VchItemParameterDetails rows that are deleted and repriced, but the
    ''' inserts, the tran2 update and the bin records use KpGridW1.Grid.CurrentRow.Index. A caller
    ''' must pass the current row's zero-based index, or the final price update misses the row
    ''' inserted here. The price cells are written to row tmpR1, a form field, so it must also point
    ''' at that row. ItemCode is never read.
    ''' </summary>
    Private Sub BCNParameter_setting(ByRef BCNParameter As String, ByRef GridRowIndex As Integer, _
                                       Optional ByRef ItemCode As Long = 0)
        ' Holds the single stock record found for the BCN. It is closed in the Finally block.
        Dim rs As New ADODB.Recordset
        ' Created here and not left Nothing, so the Finally block can test its State even when no
        ' date-wise price lookup ran.
        Dim RP_UpdateBatchCode As New ADODB.Recordset
        Dim QrySrt As String

        ' Runs before the lookup, so a BCN with no stock still clears any parameter details
        ' already saved for this row. ItemSrno is one-based, so grid index 0 maps to ItemSrno 1.
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" _
                                                   & FormID & "' and ItemSrno = " & GridRowIndex + 1 & " ", 1)

        ' TOP 1 returns at most one record: one whose BCN matches exactly, whose vchtype is not 9
        ' and whose MainQty is positive. With no ORDER BY, the database decides which match comes
        ' back when several qualify. The BCN passes through EscapeSqlText, so a quote inside it
        ' cannot end the literal.
        QrySrt = "SELECT top 1 *  FROM ItemParameterDetails  where vchtype not in (9)" _
               & " and " _
               & "    BCN = '" & EscapeSqlText(BCNParameter) & "' and MainQty > 0 "

        ' If no record matches, the loop below never runs. The grid, tran2 and VchBinItem then
        ' stay as they were, and only the delete above has taken effect.
        rs = GlobalConstant.C_EQ.RunSqlQueryReturn(QrySrt, 1)

        ' The Try has no Catch, so any error in the loop still reaches the caller. The Finally
        ' still closes both recordsets first.
        Try
        ' Because of TOP 1, this loop runs its body at most once. The loop shape is only how the
        ' single record is read.
        Do While rs.EOF = False
            ' Clears the bin allocation for this grid row (GridSrNo is the one-based row number)
            ' before the single replacement row is inserted below. Without it, a second scan on
            ' the same row would leave two allocations.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" _
                                                   & FormID & "' and GridSrNo = " & KpGridW1.Grid.CurrentRow.Index + 1 & " ", 1)

            ' Copies the five parameter texts and the BCN from the stock record into the temporary
            ' tran2 line. SrNo is matched against CurrentRow.Index as is, without the +1 applied
            ' to ItemSrno and GridSrNo. Each text field is escaped, and a Null field becomes an
            ' empty string.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE tran2 SET " _
                 & " Para1 = '" & EscapeSqlText(rs.Fields("Para1").Value) & "',Para2 = '" & EscapeSqlText(rs.Fields("Para2").Value) _
                 & "',Para3 = '" & EscapeSqlText(rs.Fields("Para3").Value) & "',Para4 = '" & EscapeSqlText(rs.Fields("Para4").Value) _
                 & "',Para5 = '" & EscapeSqlText(rs.Fields("Para5").Value) & "' " _
                 & " , BCN = '" & EscapeSqlText(rs.Fields("BCN").Value) & "' " _
                 & "   where SrNo = " & KpGridW1.Grid.CurrentRow.Index & "  and FormID = '" & FormID & "'", 1)


            ' Both calls come after the tran2 update and before the VchBinItem insert. The insert
            ' then reads ItemCode and MatCentCode from vchData.GridInfo for the current row, so
            ' the two calls must stay in this position.
            CvsetLoadDataFromInsertGrid(KpGridW1.Grid.CurrentRow.Index)
            cvset()
            ' The visibility of the second material-centre box picks the source of the second bin
            ' code. When it is hidden, both bin codes come from the row's own material centre.
            ' When it is shown, the second comes from vchData.Party passed to MasterMC2BinDefCode.
            If txtMatCent2.Visible = False Then
                ' VALUES is positional, so the order here must follow VchBinItem's column order
                ' exactly. The three quantities each add the free quantity to the billed one:
                ' MainQty 5 with FreeMU 1 gives 6. NetAmt is written into three columns, and the
                ' last two columns are 0. These quantities are read before the row is reset to 1
                ' further down.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" _
                                                       & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1 ," _
                                                       & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," _
                                                       & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," _
                                                        & "" & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," _
                                                        & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," _
                                                        & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," _
                                                        & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," _
                                                        & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," _
                                                        & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," _
                                                        & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            Else
                ' The same positional insert as above, except the second bin code is taken from
                ' MasterMC2BinDefCode(vchData.Party) and not from the row's material centre.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" _
                                                       & FormID & "'," & KpGridW1.Grid.CurrentRow.Index + 1 & ", 1 ," _
                                                       & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode & " ," _
                                                       & vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode & "," & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode) & "," _
                                                        & "" & GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.Party) & "," _
                                                        & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value) & "," _
                                                        & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value) & "," _
                                                        & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value) & "," _
                                                        & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," _
                                                        & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & "," _
                                                        & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) & ",0,0) ", 1)
            End If

            ' Sets the grid's BCN cell to the text the user supplied, not the BCN read from the
            ' database. The two are equal anyway, because the query matched them exactly.
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_BCN).Value = BCNParameter

            ' ParameterPriceLst chooses which stored sale price becomes the row's price. 0 picks
            ' SalePrice1, 1 picks SalePrice2, and both 2 and 3 pick SalePrice3. Any other value
            ' skips all four branches, so no VchItemParameterDetails row is written and no price
            ' cells change. The quantity reset and recalculation after the If still run.
            If vchData.ParameterPriceLst = 0 Then
                ' Positional insert of the parameter-detail row for price list 0. The main,
                ' alternate and sub prices all take SalePrice1, while MRP and all three sale
                ' prices are copied as stored. Dates go in as #dd-MMM-yyyy# literals. A Null
                ' ExpDated or MfgDated makes CDate throw, which aborts the method after the bin
                ' row and tran2 have already been written.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," _
                     & "" & vchData.VchCode & "," _
                     & "" & vchData.VchType & ",0," _
                     & "0,'',#" & VB.Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & VB.Format((vchData.VchDate), "dd-MMM-yyyy") & "# ," _
                     & "  " & rs.Fields("ItemCode").Value & " ," _
                     & "" & rs.Fields("MasterCode1").Value & "," & vchData.Party & "," _
                     & "" & rs.Fields("BinCode").Value & "," _
                     & "" & KpGridW1.Grid.CurrentRow.Index + 1 & " , 1, " _
                     & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * (1) & ", " _
                     & "" & CDbl(rs.Fields("SalePrice1").Value) & ", " _
                     & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * (1) & " , " _
                     & "" & CDbl(rs.Fields("SalePrice1").Value) & " , " _
                     & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * (1) & ", " _
                     & "" & CDbl(rs.Fields("SalePrice1").Value) & " , " _
                     & "" & CDbl(rs.Fields("MRP").Value) & ", " _
                     & "" & CDbl(rs.Fields("SalePrice1").Value) & ", " _
                     & "" & CDbl(rs.Fields("SalePrice2").Value) & ", " _
                     & "" & CDbl(rs.Fields("SalePrice3").Value) & ", " _
                     & "'" & EscapeSqlText(rs.Fields("Narration").Value) & "' , " _
                     & "'" & EscapeSqlText(rs.Fields("Para1").Value) & "', " _
                     & "'" & EscapeSqlText(rs.Fields("Para2").Value) & "', " _
                     & "'" & EscapeSqlText(rs.Fields("Para3").Value) & "', " _
                     & "'" & EscapeSqlText(rs.Fields("Para4").Value) & "', " _
                     & "'" & EscapeSqlText(rs.Fields("Para5").Value) & "', " _
                     & "" & CDbl(rs.Fields("SalePrice1").Value) & " , " _
                     & "" & rs.Fields("Discount").Value & " , " _
                     & "" & rs.Fields("Markup").Value & " , " _
                     & "" & CDbl((rs.Fields("Amount").Value) * (1)) & " , " _
                     & "'" & EscapeSqlText(rs.Fields("BCN").Value) & "', " _
                     & "0, '" & EscapeSqlText(rs.Fields("Lotno").Value) & "', " _
                     & "" & rs.Fields("Supplier").Value & " , " _
                     & "" & CDbl((rs.Fields("v1").Value) * (1)) & ", 0, " _
                     & "" & CDbl((rs.Fields("SalePrice1").Value) * (1)) & " , " _
                     & "" & CDbl(rs.Fields("SalePrice1").Value) & " , " _
                     & "" & CDbl((rs.Fields("SalePrice1").Value) * (1)) & ", " _
                     & "#" & VB.Format(CDate(rs.Fields("ExpDated").Value), "dd-MMM-yyyy") & "# , " _
                     & "#" & VB.Format(CDate(rs.Fields("MfgDated").Value), "dd-MMM-yyyy") & "# , " _
                     & "'" & EscapeSqlText(rs.Fields("BatchNo").Value) & "'" _
                     & ",0,0,0," & vchData.Party & "," & rs.Fields("BinCode").Value & ",'','','','') ", 1)

                ' Only this branch fills RatePerUnit and ListPriceAllUnit. Branches 1 to 3 fill
                ' NetPriceAllUnit. All four branches set ListPriceMU, rounded to
                ' ConfInventoryVij.ItemPriceDecimal places by KPCurrencyFormat.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(rs.Fields("SalePrice1").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(rs.Fields("SalePrice1").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(rs.Fields("SalePrice1").Value, ConfInventoryVij.ItemPriceDecimal)
                ' vchData.GridInfo keeps the formatted, rounded cell value and not the raw
                ' SalePrice1. With ItemPriceDecimal = 2, a stored 12.345 is written as a formatted
                ' 2-decimal value and read back from that.
                vchData.GridInfo(tmpR1).ListPriceMU = CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value)

                ' Finds the latest date-wise price for this batch that is in effect on the voucher
                ' date, using dated <= VchDate and the newest first. For example, with rows on day
                ' 10 (v2 = 100) and day 20 (v2 = 120) and a voucher on day 15, v2 = 100 is used. A
                ' voucher before day 10 finds nothing, so SalePrice1 stays.
                RP_UpdateBatchCode = GlobalConstant.C_EQ.RunSqlQueryReturn("select top 1 * from DateWisePriceStracture where UBCBatch = '" & EscapeSqlText(rs.Fields("BCN").Value) & "' and dated <= " & KP_DateQry(vchData.VchDate, 0) & " order by dated desc", 0)
                ' TOP 1 means at most one override is applied. When no date-wise row qualifies,
                ' the loop is skipped, and the sale-price values from the insert and the cells
                ' above remain.
                Do While RP_UpdateBatchCode.EOF = False
                    ' These raw assignments are replaced a few steps later by the formatted cell
                    ' values. The net effect is that GridInfo holds the rounded v2.
                    vchData.GridInfo(tmpR1).ListPriceMU = RP_UpdateBatchCode.Fields("v2").Value
                    vchData.GridInfo(tmpR1).NetPriceAllUnit = RP_UpdateBatchCode.Fields("v2").Value

                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v2").Value, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v2").Value, ConfInventoryVij.ItemPriceDecimal)

                    ' Reading back from the cells makes GridInfo hold the same rounded value the
                    ' grid shows, so later calculations match the display.
                    vchData.GridInfo(tmpR1).ListPriceMU = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
                    vchData.GridInfo(tmpR1).NetPriceAllUnit = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value

                    ' Writes the override into every price column of the row just inserted, so its
                    ' saved prices agree with the grid. The WHERE clause uses GridRowIndex + 1,
                    ' while the insert used CurrentRow.Index + 1. The two must be equal for this
                    ' update to reach that row.
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  VchItemParameterDetails set MainPrice= " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v2").Value, _
                                                          ConfInventoryVij.ItemPriceDecimal) & " , AltPrice = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v2").Value _
                                                       , ConfInventoryVij.ItemPriceDecimal) & " , SubPrice = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v2").Value _
                                                       , ConfInventoryVij.ItemPriceDecimal) & " , SalePrice1 = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v2").Value _
                                                       , ConfInventoryVij.ItemPriceDecimal) & " , SalePrice2 = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v2").Value _
                                                        , ConfInventoryVij.ItemPriceDecimal) & " , SalePrice3 = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v2").Value _
                                                       , ConfInventoryVij.ItemPriceDecimal) & "  where " _
                                                               & "FormID = '" & FormID & "' and ItemSrno = " & GridRowIndex + 1 & " ", 1)

                    ' Advances past the single TOP 1 row, which ends the loop.
                    RP_UpdateBatchCode.MoveNext()
                Loop
            ElseIf vchData.ParameterPriceLst = 1 Then
                ' The same positional insert as branch 0, but the main, alternate and sub prices,
                ' the price after the Para columns, and the three later price columns all take
                ' SalePrice2. MRP and all three sale prices are still copied as stored.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," _
                     & "" & vchData.VchCode & "," _
                     & "" & vchData.VchType & ",0," _
                     & "0,'',#" & VB.Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & VB.Format((vchData.VchDate), "dd-MMM-yyyy") & "# ," _
                     & "  " & rs.Fields("ItemCode").Value & " ," _
                     & "" & rs.Fields("MasterCode1").Value & "," & vchData.Party & "," _
                     & "" & rs.Fields("BinCode").Value & "," _
                     & "" & KpGridW1.Grid.CurrentRow.Index + 1 & " , 1, " _
                     & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * (1) & ", " _
                     & "" & CDbl(rs.Fields("SalePrice2").Value) & ", " _
                     & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * (1) & " , " _
                     & "" & CDbl(rs.Fields("SalePrice2").Value) & " , " _
                     & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * (1) & ", " _
                     & "" & CDbl(rs.Fields("SalePrice2").Value) & " , " _
                     & "" & CDbl(rs.Fields("MRP").Value) & ", " _
                     & "" & CDbl(rs.Fields("SalePrice1").Value) & ", " _
                     & "" & CDbl(rs.Fields("SalePrice2").Value) & ", " _
                     & "" & CDbl(rs.Fields("SalePrice3").Value) & ", " _
                     & "'" & EscapeSqlText(rs.Fields("Narration").Value) & "' , " _
                     & "'" & EscapeSqlText(rs.Fields("Para1").Value) & "', " _
                     & "'" & EscapeSqlText(rs.Fields("Para2").Value) & "', " _
                     & "'" & EscapeSqlText(rs.Fields("Para3").Value) & "', " _
                     & "'" & EscapeSqlText(rs.Fields("Para4").Value) & "', " _
                     & "'" & EscapeSqlText(rs.Fields("Para5").Value) & "', " _
                     & "" & CDbl(rs.Fields("SalePrice2").Value) & " , " _
                     & "" & rs.Fields("Discount").Value & " , " _
                     & "" & rs.Fields("Markup").Value & " , " _
                     & "" & CDbl((rs.Fields("Amount").Value) * (1)) & " , " _
                     & "'" & EscapeSqlText(rs.Fields("BCN").Value) & "', " _
                     & "0, '" & EscapeSqlText(rs.Fields("Lotno").Value) & "', " _
                     & "" & rs.Fields("Supplier").Value & " , " _
                     & "" & CDbl((rs.Fields("v1").Value) * (1)) & ", 0, " _
                     & "" & CDbl((rs.Fields("SalePrice2").Value) * (1)) & " , " _
                     & "" & CDbl(rs.Fields("SalePrice2").Value) & " , " _
                     & "" & CDbl((rs.Fields("SalePrice2").Value) * (1)) & ", " _
                     & "#" & VB.Format(CDate(rs.Fields("ExpDated").Value), "dd-MMM-yyyy") & "# , " _
                     & "#" & VB.Format(CDate(rs.Fields("MfgDated").Value), "dd-MMM-yyyy") & "# , " _
                     & "'" & EscapeSqlText(rs.Fields("BatchNo").Value) & "'" _
                     & ",0,0,0," & vchData.Party & "," & rs.Fields("BinCode").Value & ",'','','','') ", 1)

                ' ListPriceMU and NetPriceAllUnit both start from SalePrice2, formatted to
                ' ItemPriceDecimal places. RatePerUnit is not changed in this branch.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(rs.Fields("SalePrice2").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(rs.Fields("SalePrice2").Value, ConfInventoryVij.ItemPriceDecimal)

                ' CDbl turns the formatted cell text back into a number, so GridInfo keeps the
                ' rounded price.
                vchData.GridInfo(tmpR1).ListPriceMU = CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value)
                vchData.GridInfo(tmpR1).NetPriceAllUnit = CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value)

                ' Same date-wise lookup as branch 0, and this branch also applies column v2. With
                ' no qualifying row, SalePrice2 stays in effect.
                RP_UpdateBatchCode = GlobalConstant.C_EQ.RunSqlQueryReturn("select top 1 * from DateWisePriceStracture where UBCBatch = '" & EscapeSqlText(rs.Fields("BCN").Value) & "' and dated <= " & KP_DateQry(vchData.VchDate, 0) & " order by dated desc", 0)
                Do While RP_UpdateBatchCode.EOF = False
                    vchData.GridInfo(tmpR1).ListPriceMU = RP_UpdateBatchCode.Fields("v2").Value
                    vchData.GridInfo(tmpR1).NetPriceAllUnit = RP_UpdateBatchCode.Fields("v2").Value

                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v2").Value, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v2").Value, ConfInventoryVij.ItemPriceDecimal)

                    ' Replaces the raw v2 assigned just above with the rounded value shown in the
                    ' grid.
                    vchData.GridInfo(tmpR1).ListPriceMU = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
                    vchData.GridInfo(tmpR1).NetPriceAllUnit = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value

                    ' Overwrites every saved price column of this row with the formatted v2. The
                    ' row is found by GridRowIndex + 1, as in branch 0.
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  VchItemParameterDetails set MainPrice= " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v2").Value, _
                                                          ConfInventoryVij.ItemPriceDecimal) & " , AltPrice = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v2").Value _
                                                       , ConfInventoryVij.ItemPriceDecimal) & " , SubPrice = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v2").Value _
                                                       , ConfInventoryVij.ItemPriceDecimal) & " , SalePrice1 = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v2").Value _
                                                       , ConfInventoryVij.ItemPriceDecimal) & " , SalePrice2 = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v2").Value _
                                                        , ConfInventoryVij.ItemPriceDecimal) & " , SalePrice3 = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v2").Value _
                                                       , ConfInventoryVij.ItemPriceDecimal) & "  where " _
                                                               & "FormID = '" & FormID & "' and ItemSrno = " & GridRowIndex + 1 & " ", 1)

                    RP_UpdateBatchCode.MoveNext()
                Loop


            ElseIf vchData.ParameterPriceLst = 2 Then
                ' Price list 2 inserts the same positional row with SalePrice3 in every price slot
                ' that tracks the chosen list. MRP and SalePrice1 to SalePrice3 are still stored
                ' unchanged.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," _
                    & "" & vchData.VchCode & "," _
                    & "" & vchData.VchType & ",0," _
                    & "0,'',#" & VB.Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & VB.Format((vchData.VchDate), "dd-MMM-yyyy") & "# ," _
                    & "  " & rs.Fields("ItemCode").Value & " ," _
                    & "" & rs.Fields("MasterCode1").Value & "," & vchData.Party & "," _
                    & "" & rs.Fields("BinCode").Value & "," _
                    & "" & KpGridW1.Grid.CurrentRow.Index + 1 & " , 1, " _
                    & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * (1) & ", " _
                    & "" & CDbl(rs.Fields("SalePrice3").Value) & ", " _
                    & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * (1) & " , " _
                    & "" & CDbl(rs.Fields("SalePrice3").Value) & " , " _
                    & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * (1) & ", " _
                    & "" & CDbl(rs.Fields("SalePrice3").Value) & " , " _
                    & "" & CDbl(rs.Fields("MRP").Value) & ", " _
                    & "" & CDbl(rs.Fields("SalePrice1").Value) & ", " _
                    & "" & CDbl(rs.Fields("SalePrice2").Value) & ", " _
                    & "" & CDbl(rs.Fields("SalePrice3").Value) & ", " _
                    & "'" & EscapeSqlText(rs.Fields("Narration").Value) & "' , " _
                    & "'" & EscapeSqlText(rs.Fields("Para1").Value) & "', " _
                    & "'" & EscapeSqlText(rs.Fields("Para2").Value) & "', " _
                    & "'" & EscapeSqlText(rs.Fields("Para3").Value) & "', " _
                    & "'" & EscapeSqlText(rs.Fields("Para4").Value) & "', " _
                    & "'" & EscapeSqlText(rs.Fields("Para5").Value) & "', " _
                    & "" & CDbl(rs.Fields("SalePrice3").Value) & " , " _
                    & "" & rs.Fields("Discount").Value & " , " _
                    & "" & rs.Fields("Markup").Value & " , " _
                    & "" & CDbl((rs.Fields("Amount").Value) * (1)) & " , " _
                    & "'" & EscapeSqlText(rs.Fields("BCN").Value) & "', " _
                    & "0, '" & EscapeSqlText(rs.Fields("Lotno").Value) & "', " _
                    & "" & rs.Fields("Supplier").Value & " , " _
                    & "" & CDbl((rs.Fields("v1").Value) * (1)) & ", 0, " _
                    & "" & CDbl((rs.Fields("SalePrice3").Value) * (1)) & " , " _
                    & "" & CDbl(rs.Fields("SalePrice3").Value) & " , " _
                    & "" & CDbl((rs.Fields("SalePrice3").Value) * (1)) & ", " _
                    & "#" & VB.Format(CDate(rs.Fields("ExpDated").Value), "dd-MMM-yyyy") & "# , " _
                    & "#" & VB.Format(CDate(rs.Fields("MfgDated").Value), "dd-MMM-yyyy") & "# , " _
                    & "'" & EscapeSqlText(rs.Fields("BatchNo").Value) & "'" _
                    & ",0,0,0," & vchData.Party & "," & rs.Fields("BinCode").Value & ",'','','','') ", 1)

                ' Both grid price cells start from SalePrice3, formatted to ItemPriceDecimal
                ' places.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(rs.Fields("SalePrice3").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(rs.Fields("SalePrice3").Value, ConfInventoryVij.ItemPriceDecimal)

                vchData.GridInfo(tmpR1).ListPriceMU = CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value)
                vchData.GridInfo(tmpR1).NetPriceAllUnit = CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value)

                ' The date-wise lookup for price list 2 applies column v3, not v2. Picking the
                ' latest row on or before the voucher date works the same way as in the other
                ' branches.
                RP_UpdateBatchCode = GlobalConstant.C_EQ.RunSqlQueryReturn("select top 1 * from DateWisePriceStracture where UBCBatch = '" & EscapeSqlText(rs.Fields("BCN").Value) & "' and dated <= " & KP_DateQry(vchData.VchDate, 0) & " order by dated desc", 0)
                Do While RP_UpdateBatchCode.EOF = False
                    ' GridInfo first takes raw v3, and then the rounded cell value read back a few
                    ' steps below.
                    vchData.GridInfo(tmpR1).ListPriceMU = RP_UpdateBatchCode.Fields("v3").Value
                    vchData.GridInfo(tmpR1).NetPriceAllUnit = RP_UpdateBatchCode.Fields("v3").Value

                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v3").Value, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v3").Value, ConfInventoryVij.ItemPriceDecimal)

                    vchData.GridInfo(tmpR1).ListPriceMU = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
                    vchData.GridInfo(tmpR1).NetPriceAllUnit = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value

                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  VchItemParameterDetails set MainPrice= " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v3").Value, _
                                                          ConfInventoryVij.ItemPriceDecimal) & " , AltPrice = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v3").Value _
                                                       , ConfInventoryVij.ItemPriceDecimal) & " , SubPrice = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v3").Value _
                                                       , ConfInventoryVij.ItemPriceDecimal) & " , SalePrice1 = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v3").Value _
                                                       , ConfInventoryVij.ItemPriceDecimal) & " , SalePrice2 = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v3").Value _
                                                        , ConfInventoryVij.ItemPriceDecimal) & " , SalePrice3 = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v3").Value _
                                                       , ConfInventoryVij.ItemPriceDecimal) & "  where " _
                                                               & "FormID = '" & FormID & "' and ItemSrno = " & GridRowIndex + 1 & " ", 1)

                    RP_UpdateBatchCode.MoveNext()
                Loop
            ElseIf vchData.ParameterPriceLst = 3 Then
                ' Price list 3 also prices the row at SalePrice3, as branch 2 does. It differs in
                ' one column: the slot that branch 2 fills with SalePrice3, just after the zero
                ' following v1, takes v3 from the stock record here.
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," _
                     & "" & vchData.VchCode & "," _
                     & "" & vchData.VchType & ",0," _
                     & "0,'',#" & VB.Format(vchData.VchDate, "dd-MMM-yyyy") & "#,#" & VB.Format((vchData.VchDate), "dd-MMM-yyyy") & "# ," _
                     & "  " & rs.Fields("ItemCode").Value & " ," _
                     & "" & rs.Fields("MasterCode1").Value & "," & vchData.Party & "," _
                     & "" & rs.Fields("BinCode").Value & "," _
                     & "" & KpGridW1.Grid.CurrentRow.Index + 1 & " , 1, " _
                     & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) * (1) & ", " _
                     & "" & CDbl(rs.Fields("SalePrice3").Value) & ", " _
                     & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) * (1) & " , " _
                     & "" & CDbl(rs.Fields("SalePrice3").Value) & " , " _
                     & "" & CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) * (1) & ", " _
                     & "" & CDbl(rs.Fields("SalePrice3").Value) & " , " _
                     & "" & CDbl(rs.Fields("MRP").Value) & ", " _
                     & "" & CDbl(rs.Fields("SalePrice1").Value) & ", " _
                     & "" & CDbl(rs.Fields("SalePrice2").Value) & ", " _
                     & "" & CDbl(rs.Fields("SalePrice3").Value) & ", " _
                     & "'" & EscapeSqlText(rs.Fields("Narration").Value) & "' , " _
                     & "'" & EscapeSqlText(rs.Fields("Para1").Value) & "', " _
                     & "'" & EscapeSqlText(rs.Fields("Para2").Value) & "', " _
                     & "'" & EscapeSqlText(rs.Fields("Para3").Value) & "', " _
                     & "'" & EscapeSqlText(rs.Fields("Para4").Value) & "', " _
                     & "'" & EscapeSqlText(rs.Fields("Para5").Value) & "', " _
                     & "" & CDbl(rs.Fields("SalePrice3").Value) & " , " _
                     & "" & rs.Fields("Discount").Value & " , " _
                     & "" & rs.Fields("Markup").Value & " , " _
                     & "" & CDbl((rs.Fields("Amount").Value) * (1)) & " , " _
                     & "'" & EscapeSqlText(rs.Fields("BCN").Value) & "', " _
                     & "0, '" & EscapeSqlText(rs.Fields("Lotno").Value) & "', " _
                     & "" & rs.Fields("Supplier").Value & " , " _
                     & "" & CDbl((rs.Fields("v1").Value) * (1)) & ", 0, " _
                     & "" & CDbl((rs.Fields("v3").Value) * (1)) & " , " _
                     & "" & CDbl(rs.Fields("SalePrice3").Value) & " , " _
                     & "" & CDbl((rs.Fields("SalePrice3").Value) * (1)) & ", " _
                     & "#" & VB.Format(CDate(rs.Fields("ExpDated").Value), "dd-MMM-yyyy") & "# , " _
                     & "#" & VB.Format(CDate(rs.Fields("MfgDated").Value), "dd-MMM-yyyy") & "# , " _
                     & "'" & EscapeSqlText(rs.Fields("BatchNo").Value) & "'" _
                     & ",0,0,0," & vchData.Party & "," & rs.Fields("BinCode").Value & ",'','','','') ", 1)

                ' The starting grid prices are SalePrice3, the same as price list 2, until a
                ' date-wise row overrides them.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(rs.Fields("SalePrice3").Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(rs.Fields("SalePrice3").Value, ConfInventoryVij.ItemPriceDecimal)

                vchData.GridInfo(tmpR1).ListPriceMU = CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value)
                vchData.GridInfo(tmpR1).NetPriceAllUnit = CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value)

                ' Same batch-and-date lookup as the other branches. Price list 3 applies column
                ' v4.
                RP_UpdateBatchCode = GlobalConstant.C_EQ.RunSqlQueryReturn("select top 1 * from DateWisePriceStracture where UBCBatch = '" & EscapeSqlText(rs.Fields("BCN").Value) & "' and dated <= " & KP_DateQry(vchData.VchDate, 0) & " order by dated desc", 0)
                Do While RP_UpdateBatchCode.EOF = False
                    ' As in the other branches, GridInfo ends up holding the formatted cell value
                    ' set below and not this raw v4.
                    vchData.GridInfo(tmpR1).ListPriceMU = RP_UpdateBatchCode.Fields("v4").Value
                    vchData.GridInfo(tmpR1).NetPriceAllUnit = RP_UpdateBatchCode.Fields("v4").Value

                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v4").Value, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v4").Value, ConfInventoryVij.ItemPriceDecimal)

                    vchData.GridInfo(tmpR1).ListPriceMU = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value
                    vchData.GridInfo(tmpR1).NetPriceAllUnit = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value

                    ' Stores the formatted v4 in all six price columns of the
                    ' VchItemParameterDetails row matched by GridRowIndex + 1.
                    GlobalConstant.C_EQ.RunTmpSqlQueryExecute("update  VchItemParameterDetails set MainPrice= " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v4").Value, _
                                                          ConfInventoryVij.ItemPriceDecimal) & " , AltPrice = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v4").Value _
                                                       , ConfInventoryVij.ItemPriceDecimal) & " , SubPrice = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v4").Value _
                                                       , ConfInventoryVij.ItemPriceDecimal) & " , SalePrice1 = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v4").Value _
                                                       , ConfInventoryVij.ItemPriceDecimal) & " , SalePrice2 = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v4").Value _
                                                        , ConfInventoryVij.ItemPriceDecimal) & " , SalePrice3 = " & GlobalConstant.KPCurrencyFormat(RP_UpdateBatchCode.Fields("v4").Value _
                                                       , ConfInventoryVij.ItemPriceDecimal) & "  where " _
                                                               & "FormID = '" & FormID & "' and ItemSrno = " & GridRowIndex + 1 & " ", 1)

                    RP_UpdateBatchCode.MoveNext()
                Loop
            End If

            ' The row is reset to quantity 1 only after the bin and parameter inserts have
            ' recorded the earlier quantities. Moving this line above them would save quantity 1
            ' in those tables. The row comes from CurrentCell.RowIndex here, while the rest of the
            ' method uses CurrentRow.Index or tmpR1.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(1, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(1, ConfInventoryVij.QtyDecimal)
            ' Recalculates the row's dependent values as if the sub-quantity cell had just been
            ' edited, using the prices and quantity set above.
            GridCellEditCalculate(GrdTag_SubQty, 0, False)
            ' Moves past the only TOP 1 record, so the outer loop ends after one pass.
            rs.MoveNext()
        Loop
        Finally
        ' Runs on success and on an exception. It closes the stock recordset only if it is still
        ' open, so an already-closed state does not cause an error.
        If rs.State <> ObjectStateEnum.adStateClosed Then rs.Close()
        ' If no price branch ran, this recordset is still the unopened object created at the top.
        ' It is closed only if a lookup actually opened it.
        If RP_UpdateBatchCode.State <> ObjectStateEnum.adStateClosed Then RP_UpdateBatchCode.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Convert.ToString turns Nothing and DBNull into an empty string, so Null database fields
    ''' produce ''. Doubling each single quote keeps the value inside its SQL literal: a'b becomes
    ''' a''b. Values concatenated without this call, such as the numeric fields, are not escaped.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function


End Class
