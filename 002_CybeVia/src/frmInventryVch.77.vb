' Links a scanned serial number to one row of the inventory voucher grid. BarcodeSrno_setting
' clears any serial rows already stored for that grid row under this form. It then looks the
' serial up in ItemSerialNumer and copies each match into VchItemSerialNumer with its quantities
' negated. Finally it sets the grid row's quantity to one, fills its price from the serial's first
' sale price and reruns the grid calculations. All database access goes through
' GlobalConstant.C_EQ with SQL built as text.
Imports System
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports GALRAZO.InventryVoucherUDT
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    '25-10-2015-st
    '25-10-2015-en

    Private Sub BarcodeSrno_setting(ByRef BarcodeSrno As String, ByRef GridRowIndex As Integer, ByRef WarrantyMonth As Integer, Optional ByRef ItemCode As Long = 0)
        ' Holds the ItemSerialNumer rows that match the serial. It is closed in the Finally block
        ' whether the loop ends normally or throws.
        Dim TmpRs As New ADODB.Recordset
        Dim Strsql As String
        ' Ordered column/value pairs for one insert. It is rebuilt for each matched row, so
        ' nothing carries over between rows.
        Dim lstData As List(Of NewGlobalConstant.Galaxy)
        Dim UDTMasterItem As GALRAZO.NewMasterService.udtMasterItem
        Dim SqlInsert As String
        Dim QRi As Integer
        Dim SelQRI As Integer

        ' Clears earlier serial rows for this grid line so that rescanning replaces them instead
        ' of adding to them. For example, GridRowIndex 0 deletes rows whose VchItemSN is 1,
        ' because VchItemSN counts from one. Doubling single quotes keeps the FormID inside its
        ' SQL string literal.
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemSerialNumer where  FormID = '" & Replace(FormID, "'", "''") & "' and VchItemSN = " & GridRowIndex + 1 & " ", 1)
        ' The serial is quoted the same way. A serial that matches nothing leaves the loop body
        ' unrun, so after the delete the grid row is left unchanged.
        Strsql = "SELECT *  FROM ItemSerialNumer  where    SerialNo = '" & Replace(BarcodeSrno, "'", "''") & "'  "
        TmpRs = GlobalConstant.C_EQ.RunSqlQueryReturn(Strsql, 1)
        ' The Try starts after the query, so the recordset is only closed once it has been opened
        ' successfully.
        Try
        ' Each matching serial row produces one insert and one pass of grid updates. Duplicate
        ' serials in ItemSerialNumer therefore insert several rows and rewrite the same grid row
        ' each time.
        While (Not TmpRs.EOF)
            lstData = New List(Of NewGlobalConstant.Galaxy)
            lstData.Add(New NewGlobalConstant.Galaxy("FormID ", NewGlobalConstant.KP_StringValue(FormID)))
            lstData.Add(New NewGlobalConstant.Galaxy("vchcode", ModVchCode))
            lstData.Add(New NewGlobalConstant.Galaxy("VchType", InventryVchtype))
            lstData.Add(New NewGlobalConstant.Galaxy("VchNo", NewGlobalConstant.KP_StringValue("")))
            ' The line number comes from the current cell's row, not from GridRowIndex. The delete
            ' above only clears these rows on the next scan when the two refer to the same row.
            lstData.Add(New NewGlobalConstant.Galaxy("VchItemSN", KpGridW1.Grid.CurrentCell.RowIndex + 1))
            ' The voucher date is formatted as dd-MMM-yyyy and wrapped in # so the SQL text reads
            ' it as a date literal.
            lstData.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            lstData.Add(New NewGlobalConstant.Galaxy("ItemCode", TmpRs.Fields("ItemCode").Value))
            lstData.Add(New NewGlobalConstant.Galaxy("MCCode", vchData.MatCent))
            lstData.Add(New NewGlobalConstant.Galaxy("BinCode", TmpRs.Fields("BinCode").Value))
            lstData.Add(New NewGlobalConstant.Galaxy("GridSN", 1))
            lstData.Add(New NewGlobalConstant.Galaxy("SerialNo", NewGlobalConstant.KP_StringValue(TmpRs.Fields("SerialNo").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("AutoSrNo", 0))
            lstData.Add(New NewGlobalConstant.Galaxy("MonthVal", Month(NewGlobalConstant.CompanyInfoIxdatix.FYBegin)))
            lstData.Add(New NewGlobalConstant.Galaxy("WarrantyMonth", 1))
            ' The voucher line always takes out exactly one unit of the serialised item. For this
            ' reason the main quantity is -1 and the prices are zero.
            lstData.Add(New NewGlobalConstant.Galaxy("MainQty", -1))
            lstData.Add(New NewGlobalConstant.Galaxy("MainPrice", 0))
            ' The alternate and sub quantities are copied from the serial record with their sign
            ' flipped. For example, a stored AltQty of 2 is inserted as -2.
            lstData.Add(New NewGlobalConstant.Galaxy("AltQty", CDbl(TmpRs.Fields("AltQty").Value * (-1))))
            lstData.Add(New NewGlobalConstant.Galaxy("AltPrice", 0))
            lstData.Add(New NewGlobalConstant.Galaxy("SubQty", CDbl(TmpRs.Fields("SubQty").Value * (-1))))
            lstData.Add(New NewGlobalConstant.Galaxy("SubPrice", 0))
            lstData.Add(New NewGlobalConstant.Galaxy("MRP", TmpRs.Fields("MRP").Value))
            lstData.Add(New NewGlobalConstant.Galaxy("SalePrice1", TmpRs.Fields("SalePrice1").Value))
            lstData.Add(New NewGlobalConstant.Galaxy("SalePrice2", TmpRs.Fields("SalePrice2").Value))
            lstData.Add(New NewGlobalConstant.Galaxy("SalePrice3", TmpRs.Fields("SalePrice3").Value))
            lstData.Add(New NewGlobalConstant.Galaxy("Des1", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des1").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des2", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des2").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des3", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des3").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des4", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des4").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des5", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des5").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des6", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des6").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des7", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des7").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des8", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des8").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des9", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des9").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des10", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des10").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des11", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des11").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des12", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des12").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des13", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des13").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des14", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des14").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des15", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des15").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des16", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des16").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des17", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des17").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des18", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des18").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des19", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des19").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("Des20", NewGlobalConstant.KP_StringValue(TmpRs.Fields("Des20").Value)))
            lstData.Add(New NewGlobalConstant.Galaxy("v1", TmpRs.Fields("v1").Value))
            lstData.Add(New NewGlobalConstant.Galaxy("v2", TmpRs.Fields("v2").Value))
            lstData.Add(New NewGlobalConstant.Galaxy("v3", TmpRs.Fields("v3").Value))
            lstData.Add(New NewGlobalConstant.Galaxy("v4", TmpRs.Fields("v4").Value))
            lstData.Add(New NewGlobalConstant.Galaxy("v5", TmpRs.Fields("v5").Value))
            SqlInsert = ""
            SqlInsert = ""
            ' Builds the column list from each pair's ColumnName, joined by commas.
            SqlInsert = " INSERT INTO VchItemSerialNumer ("
            For QRi = 0 To lstData.Count - 1
                If QRi > 0 Then SqlInsert = SqlInsert & ","
                SqlInsert = SqlInsert & lstData(QRi).ColumnName
            Next
            SqlInsert = SqlInsert & ") values ( "
            ' The values loop walks the same list in the same order as the column loop, so each
            ' value lines up with its column. Adding a pair to lstData is enough to add a column.
            For SelQRI = 0 To lstData.Count - 1
                If SelQRI > 0 Then SqlInsert = SqlInsert & ","
                SqlInsert = SqlInsert & lstData(SelQRI).ColumnValue
            Next
            SqlInsert = SqlInsert & " )"
            ' Runs the insert for this one serial row before the grid is touched.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SqlInsert, 1)
            ' Writes the scanned serial into the current grid row and fixes its main and displayed
            ' quantity at 1, formatted to the configured quantity decimals.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemSrno).Value = BarcodeSrno
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentCell.RowIndex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)

            'then load unit and set first priuce
            UDTMasterItem = GALRAZO.NewMasterService.LoadItemInfo_Vch(GlobalConstant.C_MS.MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, 6, 0),
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, True, vchData.Party, vchData.VchType, vchData.VchDate,
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, False, 0, False, False, 201, "", "", "", 1)

            ' The item is reloaded from its grid name to learn which unit its sale price applies
            ' to. SalePrice1 from the serial record then goes into the matching list-price column.
            ' These writes target row tmpR1, not the current row. Any SalePriceAppON value other
            ' than 0, 1 or 2 sets no price at all.
            If UDTMasterItem.SalePriceAppON = 0 Then
                ' A value of 0 sets the main-unit list price. The net price and rate per unit get
                ' the same value, all rounded to the configured item price decimals.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf UDTMasterItem.SalePriceAppON = 1 Then
                ' A value of 1 sets the alternate-unit list price instead. That list price is
                ' fixed at 2 decimals, while the net price and rate use the configured decimals.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("SalePrice1").Value, 2)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf UDTMasterItem.SalePriceAppON = 2 Then
                ' A value of 2 sets the sub-unit list price, again fixed at 2 decimals.
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("SalePrice1").Value, 2)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(TmpRs.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' Recalculates the row after the new quantity and price have been written. It must
            ' come after both or it would work from stale cells.
            GridCellEditCalculate(GrdTag_SubQty, 0, False)
            ' Refreshes the values derived from the unit for the row named by GridRowIndex.
            Update_GridValues(GridRowIndex, GrdTag_Unit, False, True, True, True)
            ' Moves to the next match. Without it the While loop would never reach EOF.
            TmpRs.MoveNext()
        End While
        Finally
        ' Releases the recordset even when an insert or grid update throws partway through.
        TmpRs.Close()
        End Try
    End Sub
End Class
