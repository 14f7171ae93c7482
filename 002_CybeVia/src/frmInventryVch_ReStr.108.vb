' Copies finished-goods tracking rows from one or more earlier vouchers into consecutive rows of
' this voucher's item grid. It also re-creates the matching working rows in TrackFinishGoods,
' VchItemParameterDetails and VchBinItem, all keyed by this form's FormID. For each source row,
' the item is selected first and then quantities and parameters are written. The grid is then
' recalculated, a new TrackFinishGoods row is inserted, each FGParameterDetails line is copied,
' and the bin quantities are updated. Because the row index is passed ByRef and advances once per
' source row, the caller receives the next free grid row.
Imports GALRAZO
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PencingVchCode is placed unquoted inside an IN (...) list, so it must already be a
    ''' comma-separated list of numeric voucher codes. tmpRow is the zero-based grid row that
    ''' receives the first source row.
    ''' </summary>
    Private Sub TrackFinishGood_IntChallan(ByRef PencingVchCode As String, ByRef tmpRow As Integer)
        Dim RsJobDet As ADODB.Recordset = New ADODB.Recordset
        RsJobDet.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim RsJobPar As ADODB.Recordset = New ADODB.Recordset
        RsJobPar.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        Dim RsItemQty As ADODB.Recordset = New ADODB.Recordset

        ' Every TrackFinishGoods row belonging to the listed vouchers becomes one grid row, in the
        ' order the recordset returns them.
        RsJobDet = GlobalConstant.C_EQ.RunSqlQueryReturn("select * from TrackFinishGoods where  " & _
                            " vchcode in ( " & PencingVchCode & ") ", 1)

        ' The working rows for this FormID are wiped before refilling, so a second call replaces
        ' the earlier picks instead of adding to them.
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from TrackFinishGoods where  FormID = '" & Replace(FormID, "'", "''") & "'", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from VchItemParameterDetails where  FormID = '" & Replace(FormID, "'", "''") & "'", 1)

        While Not RsJobDet.EOF
            ' Quantities are summed over all TrackFinishGoods rows sharing this Srno and JobId,
            ' not only the current row. If two such rows hold v1 = 5 and v1 = 3, mqty is 8, and
            ' each of those rows that appears in the pending list gets a grid row showing 8.
            RsItemQty = GlobalConstant.C_EQ.RunSqlQueryReturn("select sum(v1) as mqty , sum(v2) as aqty, sum(v3) as sqty from TrackFinishGoods where  " & _
                " Srno = " & RsJobDet.Fields("Srno").Value & " and JobId   = '" & Replace(RsJobDet.Fields("JobId").Value & "", "'", "''") & "'", 1)

            ' The item is entered before any quantity or parameter, using the same path as a pick
            ' from ListMasters: the text box is filled, the cell is made current and the flag is
            ' set. The handler then runs synchronously on this thread, and DoEvents lets the grid
            ' settle before the row is filled further.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value = GlobalConstant.C_MS.MasterCode2Name(RsJobDet.Fields("ItemCode").Value)
            ListMasters.TextBox1.Text = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName).Value
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_ItmName)
            tmpEnterFromListMasters = True
            Dim tmpTask As System.Threading.Tasks.Task = New System.Threading.Tasks.Task(Sub()
                                                                                             sbListMasters_SetText()
                                                                                         End Sub)
            tmpTask.RunSynchronously()
            Application.DoEvents()

            ' The main quantity goes into both the Qty and MainQty columns. Each quantity is
            ' formatted to its own configured number of decimals.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(RsItemQty.Fields("mqty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(RsItemQty.Fields("mqty").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(RsItemQty.Fields("aqty").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(RsItemQty.Fields("sqty").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

            ' The grid shows parameter names, while the insert below keeps the raw Par1 to Par5
            ' codes.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para1).Value = GlobalConstant.C_MS.MasterParameterCode2Name(RsJobDet.Fields("Par1").Value)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para2).Value = GlobalConstant.C_MS.MasterParameterCode2Name(RsJobDet.Fields("Par2").Value)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para3).Value = GlobalConstant.C_MS.MasterParameterCode2Name(RsJobDet.Fields("Par3").Value)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para4).Value = GlobalConstant.C_MS.MasterParameterCode2Name(RsJobDet.Fields("Par4").Value)
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_Para5).Value = GlobalConstant.C_MS.MasterParameterCode2Name(RsJobDet.Fields("Par5").Value)

            ' The source LotNo is shown in the BCN column.
            KpGridW1.Grid.Rows(tmpRow).Cells(GrdTag_BCN).Value = (RsJobDet.Fields("LotNo").Value)

            ' The row is recalculated from the SubQty column so that derived cells reflect the
            ' quantities just written.
            Call GridCellEditCalculate(GrdTag_SubQty, 0, False)


            ' Each entry pairs a column name with a value that is already in SQL literal form.
            ' Strings go through KP_StringValue, and dates are built as #dd-MMM-yyyy# literals.
            ' Srno is one-based, so grid row 0 is stored as Srno 1. vchcode is 0 and Method is 2
            ' for these copied rows.
            Dim tmpStrArr As New List(Of NewGlobalConstant.Galaxy)
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("FormID", KP_StringValue(FormID)))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("Srno", tmpRow + 1))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("vchcode", 0))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(CDate(RsJobDet.Fields("Dated").Value), "dd-MMM-yyyy") & "#"))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("DueDated", "#" & Format(CDate(RsJobDet.Fields("DueDated").Value), "dd-MMM-yyyy") & "#"))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("RecType", RsJobDet.Fields("RecType").Value))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("AdjRecType", RsJobDet.Fields("AdjRecType").Value))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("SeriesCode", vchData.SeriesCode))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("vchtype", vchData.VchType))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("Method", 2))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("ItemCode", RsJobDet.Fields("ItemCode").Value))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("ProcessCode", RsJobDet.Fields("ProcessCode").Value))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("v1", KP_DoubleValue(RsItemQty.Fields("mqty").Value, 0)))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("v2", KP_DoubleValue(RsItemQty.Fields("aqty").Value, 0)))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("v3", KP_DoubleValue(RsItemQty.Fields("sqty").Value, 0)))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("v4", RsJobDet.Fields("v4").Value))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("v5", RsJobDet.Fields("v5").Value))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("v6", RsJobDet.Fields("v6").Value))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("v7", RsJobDet.Fields("v7").Value))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("v8", RsJobDet.Fields("v8").Value))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("v9", RsJobDet.Fields("V9").Value))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("v10", RsJobDet.Fields("V10").Value))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("Par1", KP_StringValue(RsJobDet.Fields("Par1").Value)))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("Par2", KP_StringValue(RsJobDet.Fields("Par2").Value)))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("Par3", KP_StringValue(RsJobDet.Fields("Par3").Value)))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("Par4", KP_StringValue(RsJobDet.Fields("Par4").Value)))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("Par5", KP_StringValue(RsJobDet.Fields("Par5").Value)))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("JobId", KP_StringValue(RsJobDet.Fields("JobId").Value)))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("PartyCode", RsJobDet.Fields("PartyCode").Value))
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("RefCode", RsJobDet.Fields("RefCode").Value))
            ' When MCCode is Null, the column is left out of the insert entirely rather than
            ' written as Null.
            If IsDBNull(RsJobDet.Fields("MCCode").Value) = False Then
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("MCCode", RsJobDet.Fields("MCCode").Value))
            End If
            tmpStrArr.Add(New NewGlobalConstant.Galaxy("TrackJobCard", KP_StringValue(RsJobDet.Fields("TrackJobCard").Value)))

            ' Column names and values are joined in the same list order, so the two loops must
            ' stay aligned. Adding or removing a pair changes both halves together.
            Dim tmpQry As String = ""
            tmpQry = ""
            tmpQry &= " INSERT INTO TrackFinishGoods ("
            For LoopCol As Integer = 0 To tmpStrArr.Count - 1
                If LoopCol > 0 Then tmpQry &= ","
                tmpQry &= tmpStrArr(LoopCol).ColumnName
            Next
            tmpQry &= ") values ( "
            For LoopCol As Integer = 0 To tmpStrArr.Count - 1
                If LoopCol > 0 Then tmpQry &= ","
                tmpQry &= tmpStrArr(LoopCol).ColumnValue
            Next
            tmpQry &= " )"

            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry, 1)

            ' The parameter lines of the source voucher item (its vchcode and Srno) are copied
            ' across as parameter lines for the current voucher.
            RsJobPar = GlobalConstant.C_EQ.RunSqlQueryReturn("select * from FGParameterDetails where vchcode = " & RsJobDet.Fields("vchcode").Value & " and ItemSrno = " & RsJobDet.Fields("Srno").Value, 1)
            While Not RsJobPar.EOF
                ' The same list is cleared and reused. The header fields come from the voucher
                ' being entered (vchData), not from the source voucher.
                tmpStrArr.Clear()
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("FormID", KP_StringValue(FormID)))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("VchCode", KP_LongValue(vchData.VchCode)))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("VchType", KP_LongValue(vchData.VchType)))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("Dated", GlobalVariables.KP_DateQry(vchData.VchDate, 0)))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("ItemCode", KP_LongValue(RsJobPar.Fields("ItemCode").Value)))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("MasterCode1", vchData.MatCent))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("BinCode", GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent)))
                ' ItemSrno is one-based, matching the grid row number, while Srno holds the
                ' zero-based index. For tmpRow = 3, ItemSrno is 4 and Srno is 3.
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("ItemSrno", tmpRow + 1))

                tmpStrArr.Add(New NewGlobalConstant.Galaxy("Srno", tmpRow))
                ' Prices, amounts, BCN, lot and batch are not copied and start at zero or empty.
                ' Only quantities and Para1 to Para5 come from the source line.
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("MainPrice", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("AltPrice", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("SubPrice", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("MRP", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("SalePrice1", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("SalePrice2", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("SalePrice3", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("Narration", KP_StringValue("")))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("ListPrice", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("Discount", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("Markup", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("Amount", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("BCN", KP_StringValue("")))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("AutoBCN", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("LotNo", KP_StringValue("")))

                tmpStrArr.Add(New NewGlobalConstant.Galaxy("Supplier", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("v1", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("v2", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("v3", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("v4", 0))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("v5", 0))
                ' Expiry and manufacture dates both default to the voucher date.
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("ExpDated", GlobalVariables.KP_DateQry(vchData.VchDate, 0)))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("MfgDated", GlobalVariables.KP_DateQry(vchData.VchDate, 0)))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("BatchNo", KP_StringValue("")))

                ' RecType is taken from the outer TrackFinishGoods row, not from the parameter
                ' line.
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("Rectype", KP_LongValue(RsJobDet.Fields("RecType").Value)))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("MasterCode2", KP_LongValue(vchData.Party)))

                tmpStrArr.Add(New NewGlobalConstant.Galaxy("MainQty", KP_DoubleValue(RsJobPar.Fields("MainQty").Value, 0)))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("AltQty", KP_DoubleValue(RsJobPar.Fields("AltQty").Value, 0)))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("SubQty", KP_DoubleValue(RsJobPar.Fields("SubQty").Value, 0)))

                tmpStrArr.Add(New NewGlobalConstant.Galaxy("Para1", KP_StringValue(RsJobPar.Fields("Para1").Value)))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("Para2", KP_StringValue(RsJobPar.Fields("Para2").Value)))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("Para3", KP_StringValue(RsJobPar.Fields("Para3").Value)))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("Para4", KP_StringValue(RsJobPar.Fields("Para4").Value)))
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("Para5", KP_StringValue(RsJobPar.Fields("Para5").Value)))

                tmpStrArr.Add(New NewGlobalConstant.Galaxy("NepaliDate", KP_StringValue(SetDateString_2_NepaliDateString(vchData.VchDate))))
                ' The fiscal-year label is the year of FYBegin, a dash, and that year plus one.
                tmpStrArr.Add(New NewGlobalConstant.Galaxy("NepaliFY", KP_StringValue(Year(CompanyInfoIxdatix.FYBegin) & "-" & (Year(CompanyInfoIxdatix.FYBegin) + 1))))
                Dim LoopCol As Integer
                tmpQry = ""
                tmpQry &= "Insert into  VchItemParameterDetails ("
                For LoopCol = 0 To tmpStrArr.Count - 1
                    If LoopCol > 0 Then tmpQry &= ","
                    tmpQry &= tmpStrArr(LoopCol).ColumnName
                Next
                tmpQry &= ") values ("
                LoopCol = 0
                For LoopCol = 0 To tmpStrArr.Count - 1
                    If LoopCol > 0 Then tmpQry &= ","
                    tmpQry &= tmpStrArr(LoopCol).ColumnValue
                Next
                tmpQry &= " )"
                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpQry, 1)

                RsJobPar.MoveNext()
            End While
            ' The grid is recalculated again after the parameter lines exist, since the first
            ' recalculation ran before any were inserted for this row.
            RsJobPar.Close()
            Application.DoEvents()
            Call GridCellEditCalculate(GrdTag_SubQty, 0, False)
            ' The summed quantities are written unformatted into the VchBinItem row for this form.
            ' It is matched by GridSrNo, which uses the same one-based number as Srno above.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("UPDATE VchBinItem set " & _
                    "v1 = " & RsItemQty.Fields("mqty").Value & " , " & _
                    "v2 = " & RsItemQty.Fields("aqty").Value & " , " & _
                    "v3 = " & RsItemQty.Fields("Sqty").Value & _
                    " where GridSrNo  = " & (tmpRow + 1) & _
                    "  and FormID = '" & Replace(FormID, "'", "''") & "'", 1)
            RsItemQty.Close()
            ' Row settings are refreshed from the unit column once the quantities and parameter
            ' lines are in place.
            UpdateRowSetting(tmpRow, GrdTag_Unit, 0)

            Application.DoEvents()
            ' The row advances here and only here, so the caller's tmpRow ends one past the last
            ' filled row. If no source rows are found, it is left unchanged.
            tmpRow = tmpRow + 1
            RsJobDet.MoveNext()
        End While
        RsJobDet.Close()
        ' Focus returns to the grid after all rows are filled.
        KpGridW1.Focus()

    End Sub

End Class
