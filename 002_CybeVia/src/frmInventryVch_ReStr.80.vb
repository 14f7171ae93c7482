' Loads every stock lot that matches one item and lot code into the current voucher grid row,
' replacing that row's earlier lot details and bin record. One query returns each lot line with
' positive main quantity, its unit price and the lot's total main quantity. The first line does
' the one-time row work: clearing and re-inserting the bin record, writing parameters to tran2 and
' refreshing the row. Every line adds one VchItemParameterDetails record, rewrites prices and
' quantity, and reruns the grid calculation. The grid must have a current row, and vchData must
' already hold that row's item and material centre.
Imports GALRAZO
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' LotParameter is the lot number to match and ItemCode the item. GridRowIndex is zero-based
    ''' and only keys the first delete; the rest of the method works on the grid's current row, so
    ''' the two should be the same row.
    ''' </summary>
    Private Sub LotParameter_setting(ByRef LotParameter As String, ByRef GridRowIndex As Integer, Optional ByRef ItemCode As Long = 0)
        Dim Y As Integer
        Dim Rs_PD As New ADODB.Recordset
        Dim Rs_P As New ADODB.Recordset
        Dim PQ1 As String
        Dim lpSrno As String

        ' Existing parameter details for the row are cleared up front, so they are removed even
        ' when the lot query returns nothing. ItemSrno is one-based, so grid row 0 is item 1.
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" + FormID + "' and ItemSrno = " + (GridRowIndex + 1).ToString + " ", 1)

        ' The MQty > 0 filter keeps amt/Mqty from dividing by zero. MMqty repeats the same filter
        ' as a subquery, so each returned line carries the lot total. For example, lines of 4 and
        ' 6 units costing 40 and 90 give PPrice 10 and 15 and MMqty 10 on both lines. Single
        ' quotes in the lot number are doubled so it stays inside the literal.
        PQ1 = "SELECT  *,(amt/Mqty) as PPrice,(SELECT  sum(MQty)   FROM ParamLotNoDetails  where ItemCode = " + (ItemCode).ToString + " and    LotNo = '" + Replace(LotParameter, "'", "''") + "' and MQty > 0 ) as MMqty" +
              "  FROM ParamLotNoDetails  where ItemCode = " + (ItemCode).ToString + " and    LotNo = '" + Replace(LotParameter, "'", "''") + "' and MQty > 0 "

        ' Y counts lines read. It marks the first pass and is stored as the bin line number.
        Y = 0
        Rs_PD = C_EQ.RunTmpSqlQueryReturn(PQ1, 1)

        While Rs_PD.EOF = False
            ' When no line is returned, none of the row set-up below runs, and tran2 and
            ' VchBinItem keep their old values.
            If Y = 0 Then
                C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" + FormID + "' and GridSrNo = " + (KpGridW1.Grid.CurrentRow.Index + 1).ToString + " ", 1)


                ' The five parameters and BCN are passed as positional ? values in the order
                ' written, taken from the first lot line only.
                KP_Query("UPDATE tran2 SET  Para1 = ?,Para2 = ?,Para3 = ?,Para4 = ?,Para5 = ? , BCN = ?    where SrNo = " & KpGridW1.Grid.CurrentRow.Index & "  and FormID = '" + FormID + "'", 2, Rs_PD.Fields("Para1").Value & "", Rs_PD.Fields("Para2").Value & "", Rs_PD.Fields("Para3").Value & "", Rs_PD.Fields("Para4").Value & "", Rs_PD.Fields("Para5").Value & "", Rs_PD.Fields("BCN").Value & "")
                CvsetLoadDataFromInsertGrid(KpGridW1.Grid.CurrentRow.Index)

                cvset()

                ' These quantities come from the first lot line alone. The MainQty set here is
                ' overwritten with the lot total further down.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = CDbl(Rs_PD.Fields("MQty").Value)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = CDbl(Rs_PD.Fields("AQty").Value)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = CDbl(Rs_PD.Fields("SQty").Value)
                ' The two branches differ only in the second bin code. It uses the material
                ' centre's default bin when txtMatCent2 is hidden, otherwise MasterMC2BinDefCode
                ' of the party. Quantities include the free quantities, and the net amount fills
                ' three columns.
                If txtMatCent2.Visible = False Then
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" + FormID + "'," + (KpGridW1.Grid.CurrentRow.Index + 1).ToString + ", " + (Y).ToString + " ," + (vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode).ToString + " ," + (vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode).ToString + "," + (C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode)).ToString + "," + (C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode)).ToString + "," + (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)).ToString + "," + (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)).ToString + "," + (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)).ToString + "," + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value).ToString + "," + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value).ToString + "," + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value).ToString + ",0,0) ", 1)
                Else
                    C_EQ.RunTmpSqlQueryExecute("Insert into  VchBinItem VALUES ('" + FormID + "'," + (KpGridW1.Grid.CurrentRow.Index + 1).ToString + ", " + (Y).ToString + " ," + (vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).ItemCode).ToString + " ," + (vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode).ToString + "," + (C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode)).ToString + "," + (C_MS.MasterMC2BinDefCode(vchData.Party)).ToString + "," + (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeMU).Value)).ToString + "," + (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeAU).Value)).ToString + "," + (CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value) + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_FreeSU).Value)).ToString + "," + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value).ToString + "," + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value).ToString + "," + CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value).ToString + ",0,0) ", 1)

                End If
            End If
            lpSrno = ""
            If IsDBNull(Rs_PD.Fields("BCN").Value) = False Then
                lpSrno = CStr(Rs_PD.Fields("BCN").Value)
            End If

            ' One record is written per lot line, all under the same one-based item serial. The
            ' nine ? markers are filled in order with Para1 to Para5, BCN, Lotno, BCN again and
            ' TrackingID, so the argument list must stay aligned with them. Dates are written
            ' between # delimiters in dd-MMM-yyyy form.
            KP_Query("Insert into  VchItemParameterDetails VALUES ( '" + FormID + "'," + (vchData.VchCode).ToString + "," + (vchData.VchType).ToString + ",0,0,'',#" + Format(vchData.VchDate, "dd-MMM-yyyy") + "#,#" + Format(vchData.VchDate, "dd-MMM-yyyy") + "# ,  " & Rs_PD.Fields("ItemCode").Value & " ," + (vchData.MatCent).ToString + "," + (vchData.Party).ToString + "," + (C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode)).ToString + "," + (KpGridW1.Grid.CurrentRow.Index + 1).ToString + " , 1, " + CDbl(Rs_PD.Fields("MQty").Value).ToString + ", " + CDbl(Rs_PD.Fields("PPrice").Value).ToString + ", " + CDbl(Rs_PD.Fields("AQty").Value).ToString + " , " + CDbl(Rs_PD.Fields("PPrice").Value).ToString + " , " + CDbl(Rs_PD.Fields("SQty").Value).ToString + ", " + CDbl(Rs_PD.Fields("PPrice").Value).ToString + " , " + CDbl(Rs_PD.Fields("MRP").Value).ToString + ", " + CDbl(Rs_PD.Fields("SalePrice1").Value).ToString + ", " + CDbl(Rs_PD.Fields("SalePrice2").Value).ToString + ", " + CDbl(Rs_PD.Fields("SalePrice3").Value).ToString + ", '' , ?, ?, ?, ?, ?, " & CDbl(Rs_PD.Fields("PPrice").Value).ToString + " , " + (0).ToString + " , " + (0).ToString + " , " + CDbl(Rs_PD.Fields("Amt").Value * 1).ToString + " , ?, 0, ?, " + (vchData.Party).ToString + " , " + CDbl(Rs_PD.Fields("Amt").Value * 1).ToString + ", 0, " + CDbl(Rs_PD.Fields("Amt").Value * 1).ToString + " , " + CDbl(Rs_PD.Fields("PPrice").Value * 1).ToString + " , " + CDbl(Rs_PD.Fields("Amt").Value * 1).ToString + ", #" + Format(vchData.VchDate, "dd-MMM-yyyy") + "# , #" + Format(vchData.VchDate, "dd-MMM-yyyy") + "# , ?,0,0,0," + (vchData.MatCent).ToString + "," + (C_MS.MasterMC2BinDefCode(vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode)).ToString + ",?,'','','') ", 2, Rs_PD.Fields("Para1").Value & "", Rs_PD.Fields("Para2").Value & "", Rs_PD.Fields("Para3").Value & "", Rs_PD.Fields("Para4").Value & "", Rs_PD.Fields("Para5").Value & "", Rs_PD.Fields("BCN").Value & "", Rs_PD.Fields("Lotno").Value & "", Rs_PD.Fields("BCN").Value & "", Rs_PD.Fields("TrackingID").Value & "")

            ' Prices go to row tmpR1, not necessarily the current row. Because this runs on every
            ' pass, the last lot line's price wins: 15 in the example.
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(CDbl(Rs_PD.Fields("PPrice").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(CDbl(Rs_PD.Fields("PPrice").Value), GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' The stored price is read back from the formatted cell, so it is already rounded to
            ' ItemPriceDecimal.
            vchData.GridInfo(tmpR1).ListPriceMU = CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value)
            vchData.GridInfo(tmpR1).NetPriceAllUnit = CDbl(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value)
            ' Both quantity columns take the lot total MMqty (10 in the example), not the per-line
            ' MQty.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(CStr(Rs_PD.Fields("MMqty").Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(CStr(Rs_PD.Fields("MMqty").Value), GlobalConstant.ConfInventoryVij.QtyDecimal)

            ' Recalculation runs after every line, so the row's totals reflect the latest price
            ' and the lot-total quantity.
            GridCellEditCalculate(GrdTag_SubQty, 0, False)

            Y = Y + 1
            Rs_PD.MoveNext()
        End While

        ' The recordset is closed only after the loop finishes.
        Rs_PD.Close()


    End Sub
End Class
