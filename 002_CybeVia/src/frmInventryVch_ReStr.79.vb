' Records a scanned serial number against one voucher grid line and fills that line from the
' stored serial record. The routine first clears any serial rows already saved for the line. It
' then copies each matching ItemSerialNumer row into VchItemSerialNumer with an INSERT built
' column by column. It writes the serial, a quantity of 1 and a sale price into the grid. Finally
' it runs the grid's own recalculation routines so the dependent cells follow.
Imports GALRAZO
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.ExecuteSQLQueryTable
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.InventryVoucherUDT.TranSaleVchHeaderDetails
Imports GALRAZO.MasterService
Imports GALRAZO.NewMasterService
Imports NewGlobalConstant
Imports KPReports

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only BarcodeSrno and GridRowIndex are read in the body. The Galaxy rows take their item and
    ''' bin from the serial record, not from ItemCode or WarrantyMonth.
    ''' </summary>
    Private Sub BarcodeSrno_setting(ByRef BarcodeSrno As String, ByRef GridRowIndex As Integer, ByRef WarrantyMonth As Integer, Optional ByRef ItemCode As Int64 = 0)
        Dim ds As ADODB.Recordset = New ADODB.Recordset
        Dim strSql As String
        ' VchItemSN is one-based, so grid row 0 clears serial rows saved with VchItemSN = 1.
        ' Doubling single quotes keeps a FormID containing an apostrophe inside the SQL literal.
        strSql = "Delete from  VchItemSerialNumer where  FormID = '" & Replace(FormID, "'", "''") & "' and VchItemSN = " & GridRowIndex + 1 & " "


        C_EQ.RunTmpSqlQueryExecute(strSql, 1)

        ' Quotes in the scanned serial are doubled the same way before it is placed in the WHERE
        ' clause.
        strSql = "SELECT *  FROM ItemSerialNumer  where    SerialNo = '" & Replace(BarcodeSrno, "'", "''") & "'  "

        ds = C_EQ.RunSqlQueryReturn(strSql, 1)
        ' Each matching serial record gives one INSERT and one pass of grid updates. With no
        ' match, only the earlier delete has happened and the grid is left as it was.
        While Not ds.EOF
            ' Each Galaxy pairs a column name with text that is already SQL-ready. Strings go
            ' through KP_StringValue, and numbers go through CStr, so the INSERT below can join
            ' them as they stand.
            Dim GalaxyRecordset As New List(Of Galaxy)
            GalaxyRecordset.Add(New Galaxy("FormID ", KP_StringValue(FormID)))
            GalaxyRecordset.Add(New Galaxy("vchcode", CStr(ModVchCode)))

            GalaxyRecordset.Add(New Galaxy("VchType", CStr(InventryVchtype)))
            GalaxyRecordset.Add(New Galaxy("VchNo", KP_StringValue("")))
            GalaxyRecordset.Add(New Galaxy("VchItemSN", CStr(KpGridW1.Grid.CurrentCell.RowIndex + 1)))
            ' The voucher date is wrapped in # delimiters as a date literal, for example
            ' #05-Mar-2024#.
            GalaxyRecordset.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))

            GalaxyRecordset.Add(New Galaxy("ItemCode", CStr(ds.Fields("ItemCode").Value)))
            GalaxyRecordset.Add(New Galaxy("MCCode", CStr(vchData.MatCent)))
            GalaxyRecordset.Add(New Galaxy("BinCode", CStr(ds.Fields("BinCode").Value)))
            GalaxyRecordset.Add(New Galaxy("GridSN", CStr(1)))
            GalaxyRecordset.Add(New Galaxy("SerialNo", KP_StringValue(CStr(ds.Fields("SerialNo").Value))))
            GalaxyRecordset.Add(New Galaxy("AutoSrNo", 0))

            ' MonthVal stores the month number of the financial-year start date, so an April start
            ' gives 4.
            GalaxyRecordset.Add(New Galaxy("MonthVal", CStr(Month(CompanyInfoIxdatix.FYBegin))))
            GalaxyRecordset.Add(New Galaxy("WarrantyMonth", CStr(1)))

            ' Quantities are stored as negatives. MainQty is fixed at -1, and a stored AltQty of 2
            ' is written as -2, with SubQty handled likewise.
            GalaxyRecordset.Add(New Galaxy("MainQty", CStr(-1)))
            GalaxyRecordset.Add(New Galaxy("MainPrice", CStr(0)))
            GalaxyRecordset.Add(New Galaxy("AltQty", CDbl(ds.Fields("AltQty").Value * (-1))))
            GalaxyRecordset.Add(New Galaxy("AltPrice", CStr(0)))
            GalaxyRecordset.Add(New Galaxy("SubQty", CDbl(ds.Fields("SubQty").Value * (-1))))
            GalaxyRecordset.Add(New Galaxy("SubPrice", CStr(0)))

            GalaxyRecordset.Add(New Galaxy("MRP", CStr(ds.Fields("MRP").Value)))
            GalaxyRecordset.Add(New Galaxy("SalePrice1", CStr(ds.Fields("SalePrice1").Value)))
            GalaxyRecordset.Add(New Galaxy("SalePrice2", CStr(ds.Fields("SalePrice2").Value)))
            GalaxyRecordset.Add(New Galaxy("SalePrice3", CStr(ds.Fields("SalePrice3").Value)))


            GalaxyRecordset.Add(New Galaxy("Des1", KP_StringValue(CStr(ds.Fields("Des1").Value))))
            GalaxyRecordset.Add(New Galaxy("Des2", KP_StringValue(CStr(ds.Fields("Des2").Value))))
            GalaxyRecordset.Add(New Galaxy("Des3", KP_StringValue(CStr(ds.Fields("Des3").Value))))
            GalaxyRecordset.Add(New Galaxy("Des4", KP_StringValue(CStr(ds.Fields("Des4").Value))))
            GalaxyRecordset.Add(New Galaxy("Des5", KP_StringValue(CStr(ds.Fields("Des5").Value))))
            GalaxyRecordset.Add(New Galaxy("Des6", KP_StringValue(CStr(ds.Fields("Des6").Value))))
            GalaxyRecordset.Add(New Galaxy("Des7", KP_StringValue(CStr(ds.Fields("Des7").Value))))
            GalaxyRecordset.Add(New Galaxy("Des8", KP_StringValue(CStr(ds.Fields("Des8").Value))))
            GalaxyRecordset.Add(New Galaxy("Des9", KP_StringValue(CStr(ds.Fields("Des9").Value))))
            GalaxyRecordset.Add(New Galaxy("Des10", KP_StringValue(CStr(ds.Fields("Des10").Value))))
            GalaxyRecordset.Add(New Galaxy("Des11", KP_StringValue(CStr(ds.Fields("Des11").Value))))
            GalaxyRecordset.Add(New Galaxy("Des12", KP_StringValue(CStr(ds.Fields("Des12").Value))))
            GalaxyRecordset.Add(New Galaxy("Des13", KP_StringValue(CStr(ds.Fields("Des13").Value))))
            GalaxyRecordset.Add(New Galaxy("Des14", KP_StringValue(CStr(ds.Fields("Des14").Value))))
            GalaxyRecordset.Add(New Galaxy("Des15", KP_StringValue(CStr(ds.Fields("Des15").Value))))
            GalaxyRecordset.Add(New Galaxy("Des16", KP_StringValue(CStr(ds.Fields("Des16").Value))))
            GalaxyRecordset.Add(New Galaxy("Des17", KP_StringValue(CStr(ds.Fields("Des17").Value))))
            GalaxyRecordset.Add(New Galaxy("Des18", KP_StringValue(CStr(ds.Fields("Des18").Value))))
            GalaxyRecordset.Add(New Galaxy("Des19", KP_StringValue(CStr(ds.Fields("Des19").Value))))
            GalaxyRecordset.Add(New Galaxy("Des20", KP_StringValue(CStr(ds.Fields("Des20").Value))))


            GalaxyRecordset.Add(New Galaxy("v1", CStr(ds.Fields("v1").Value)))
            GalaxyRecordset.Add(New Galaxy("v2", CStr(ds.Fields("v2").Value)))
            GalaxyRecordset.Add(New Galaxy("v3", CStr(ds.Fields("v3").Value)))
            GalaxyRecordset.Add(New Galaxy("v4", CStr(ds.Fields("v4").Value)))
            GalaxyRecordset.Add(New Galaxy("v5", CStr(ds.Fields("v5").Value)))

            Dim strSQL1 As String

            strSQL1 = ""


            strSQL1 = ""

            ' The column list and the value list below walk the same Galaxy list in the same
            ' order. The n-th column therefore always meets the n-th value, and adding a column
            ' needs only one more Add above.
            strSQL1 = " INSERT INTO VchItemSerialNumer ("
            For i As Integer = 0 To GalaxyRecordset.Count - 1
                If i > 0 Then strSQL1 = strSQL1 & ","
                strSQL1 = strSQL1 & GalaxyRecordset.Item(i).ColumnName
            Next
            strSQL1 = strSQL1 & ") values ( "

            ' Values are appended exactly as stored in ColumnValue, so any quoting must already
            ' have been done when each Galaxy was built.
            For i As Integer = 0 To GalaxyRecordset.Count - 1
                If i > 0 Then strSQL1 = strSQL1 & ","
                strSQL1 = strSQL1 & GalaxyRecordset.Item(i).ColumnValue
            Next
            strSQL1 = strSQL1 & " )"

            ' The INSERT runs before the grid is touched, so the saved serial row exists even if a
            ' later grid step fails.
            C_EQ.RunTmpSqlQueryExecute(strSQL1, 1)

            ' The line is set to one unit in both quantity cells, using the configured quantity
            ' decimals.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemSrno).Value = BarcodeSrno
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)

            Dim LItemCode As Int64
            ' The item code is looked up again from the name shown in the grid, not taken from the
            ' serial record.
            LItemCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, 6)

            Dim loadinfo As NewMasterService.udtMasterItem
            ' The loaded item info is used here only for SalePriceAppON, which decides which price
            ' column receives the serial's SalePrice1.
            loadinfo = NewMasterService.LoadItemInfo_Vch(LItemCode, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, False, 0, False, False, 201, "", "", "", 1)


            ' Values 0, 1 and 2 each fill a different list-price cell and then the same net-price
            ' and rate cells. Any other value leaves all price cells unchanged.
            If loadinfo.SalePriceAppON = 0 Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(ds.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ds.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(ds.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf loadinfo.SalePriceAppON = 1 Then
                ' This list price is rounded to 2 decimals, while the net and rate cells use the
                ' configured item price decimals.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(ds.Fields("SalePrice1").Value, 2)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ds.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(ds.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf loadinfo.SalePriceAppON = 2 Then
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(ds.Fields("SalePrice1").Value, 2)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(ds.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(ds.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If

            ' Recalculation runs only after quantity and price are set, so derived amounts use the
            ' new values. Update_GridValues then refreshes the row passed in as GridRowIndex.
            GridCellEditCalculate(GrdTag_SubQty, 0, False)
            Update_GridValues(GridRowIndex, GrdTag_Unit, False, True, True, True)
            ' If several records share the serial, later passes overwrite the same grid cells, and
            ' the last record's price remains.
            ds.MoveNext()
        End While
        ' The recordset is closed only after the loop has read every matching row.
        ds.Close()

    End Sub

End Class
