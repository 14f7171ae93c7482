' Reads and writes the per-row detail behind the consumed grid of an inventory voucher form, with
' every row keyed in temporary tables by FormID and a row key of 1000 + grid row index + 1.
' GetParameterDetails_Consumed copies the stored parameter rows for one grid row and bin into the
' caller's item structure. BarcodeSrno_setting_Consumed replaces that row's serial records with
' those matching a scanned serial, fills the current grid row's serial, quantity and price cells,
' then recalculates. Both use the form's FormID, ModVchCode and InventryVchtype, and
' SqlTextLiteral prepares text values for the insert.
Imports CybeVia.GlobalConstant
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub GetParameterDetails_Consumed(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As GALRAZO.InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        ' When parameter details are switched off, the method returns at once and OpnItmInfo keeps
        ' whatever it held before.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = False Then Exit Sub
        Dim rsSubItem As New ADODB.Recordset
        Dim strSql As String
        Dim SrNo As Integer = 0
        ' Grid row 0 maps to ItemSrno 1001 and row 4 to 1005. Rows are also filtered by BinCode
        ' and ordered by Srno, so the array follows stored order for that one bin.
        strSql = "SELECT *  FROM VchItemParameterDetails  where  FormID = '" & FormID.ToString & "' and  ItemSrno = " & 1000 + GridRowIndex + 1 & " and  vchtype = " & InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        rsSubItem = C_EQ.RunTmpSqlQueryExecute(strSql)
        While rsSubItem.EOF = False
            ' Preserve keeps the rows already copied. Sizing to SrNo + 1 leaves one spare slot, so
            ' after three records indices 0 to 2 are filled and index 3 holds defaults. With no
            ' records the array is not touched at all.
            ReDim Preserve OpnItmInfo.udtItmParameterRef(SrNo + 1)
            OpnItmInfo.udtItmParameterRef(SrNo).Vchcode = ModVchCode
            OpnItmInfo.udtItmParameterRef(SrNo).Vchtype = InventryVchtype
            ' The voucher number comes from the form's text box, not from the stored record.
            OpnItmInfo.udtItmParameterRef(SrNo).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmParameterRef(SrNo).ItemSrno = 1000 + GridRowIndex + 1
            OpnItmInfo.udtItmParameterRef(SrNo).Dated = rsSubItem.Fields("Dated").Value
            ' The item code is taken from the caller's MasterCode, so it follows the grid item
            ' even if the stored row differs.
            OpnItmInfo.udtItmParameterRef(SrNo).ItemCode = OpnItmInfo.MasterCode
            OpnItmInfo.udtItmParameterRef(SrNo).MasterCode1 = rsSubItem.Fields("MasterCode1").Value
            OpnItmInfo.udtItmParameterRef(SrNo).MasterCode2 = rsSubItem.Fields("MasterCode2").Value
            OpnItmInfo.udtItmParameterRef(SrNo).BinCode = rsSubItem.Fields("BINCode").Value
            OpnItmInfo.udtItmParameterRef(SrNo).AutoBCN = rsSubItem.Fields("AutoBCN").Value
            OpnItmInfo.udtItmParameterRef(SrNo).MainPrice = rsSubItem.Fields("MainPrice").Value
            OpnItmInfo.udtItmParameterRef(SrNo).AltPrice = rsSubItem.Fields("AltPrice").Value
            OpnItmInfo.udtItmParameterRef(SrNo).SubPrice = rsSubItem.Fields("SubPrice").Value
            ' A null TargetMC falls back to the row's own BINCode. For example, BINCode 12 with no
            ' TargetMC gives TargetMcCode 12.
            If IsDBNull(rsSubItem.Fields("TargetMC").Value) = False Then
                OpnItmInfo.udtItmParameterRef(SrNo).TargetMcCode = rsSubItem.Fields("TargetMC").Value
            Else
                OpnItmInfo.udtItmParameterRef(SrNo).TargetMcCode = rsSubItem.Fields("BINCode").Value
            End If
            ' TargetBin follows the same rule: when null it falls back to BINCode.
            If IsDBNull(rsSubItem.Fields("TargetBin").Value) = False Then
                OpnItmInfo.udtItmParameterRef(SrNo).TargetBinCode = rsSubItem.Fields("TargetBin").Value
            Else
                OpnItmInfo.udtItmParameterRef(SrNo).TargetBinCode = rsSubItem.Fields("BINCode").Value
            End If
            ' Srno is renumbered from 1 in read order, not copied from the stored Srno column.
            OpnItmInfo.udtItmParameterRef(SrNo).Srno = SrNo + 1
            OpnItmInfo.udtItmParameterRef(SrNo).MainQty = rsSubItem.Fields("MainQty").Value
            OpnItmInfo.udtItmParameterRef(SrNo).AltQty = rsSubItem.Fields("AltQty").Value
            OpnItmInfo.udtItmParameterRef(SrNo).SubQty = rsSubItem.Fields("SubQty").Value
            OpnItmInfo.udtItmParameterRef(SrNo).MRP = rsSubItem.Fields("MRP").Value
            ' Price-like fields pass through KPCurrencyFormat, while the quantity and MRP fields
            ' above are copied as stored.
            OpnItmInfo.udtItmParameterRef(SrNo).SalePrice1 = KPCurrencyFormat(rsSubItem.Fields("SalePrice1").Value)
            OpnItmInfo.udtItmParameterRef(SrNo).SalePrice2 = KPCurrencyFormat(rsSubItem.Fields("SalePrice2").Value)
            OpnItmInfo.udtItmParameterRef(SrNo).SalePrice3 = KPCurrencyFormat(rsSubItem.Fields("SalePrice3").Value)
            OpnItmInfo.udtItmParameterRef(SrNo).ListPrice = KPCurrencyFormat(rsSubItem.Fields("ListPrice").Value)
            OpnItmInfo.udtItmParameterRef(SrNo).Discount = KPCurrencyFormat(rsSubItem.Fields("Discount").Value)
            OpnItmInfo.udtItmParameterRef(SrNo).Markup = KPCurrencyFormat(rsSubItem.Fields("Markup").Value)
            OpnItmInfo.udtItmParameterRef(SrNo).Para1 = rsSubItem.Fields("Para1").Value
            OpnItmInfo.udtItmParameterRef(SrNo).Para2 = rsSubItem.Fields("Para2").Value
            OpnItmInfo.udtItmParameterRef(SrNo).Para3 = rsSubItem.Fields("Para3").Value
            OpnItmInfo.udtItmParameterRef(SrNo).Para4 = rsSubItem.Fields("Para4").Value
            OpnItmInfo.udtItmParameterRef(SrNo).Para5 = rsSubItem.Fields("Para5").Value
            ' When TrackingID is null, the value already in the slot is kept.
            If IsDBNull(rsSubItem.Fields("TrackingID").Value) = False Then
                OpnItmInfo.udtItmParameterRef(SrNo).TrackingID = rsSubItem.Fields("TrackingID").Value
            End If
            OpnItmInfo.udtItmParameterRef(SrNo).HSNCode = rsSubItem.Fields("HSNNo").Value
            OpnItmInfo.udtItmParameterRef(SrNo).LotNo = rsSubItem.Fields("LotNo").Value
            OpnItmInfo.udtItmParameterRef(SrNo).ManuFacDate = rsSubItem.Fields("MfgDated").Value
            OpnItmInfo.udtItmParameterRef(SrNo).ExpiryDate = rsSubItem.Fields("ExpDated").Value
            OpnItmInfo.udtItmParameterRef(SrNo).BatchNo = rsSubItem.Fields("BatchNo").Value
            OpnItmInfo.udtItmParameterRef(SrNo).V1 = rsSubItem.Fields("v1").Value
            OpnItmInfo.udtItmParameterRef(SrNo).V2 = rsSubItem.Fields("v2").Value
            OpnItmInfo.udtItmParameterRef(SrNo).V3 = rsSubItem.Fields("v3").Value
            OpnItmInfo.udtItmParameterRef(SrNo).V4 = rsSubItem.Fields("v4").Value
            OpnItmInfo.udtItmParameterRef(SrNo).V5 = rsSubItem.Fields("v5").Value
            ' An empty stored BCN leaves the existing BCN value in place.
            If Len(rsSubItem.Fields("BCN").Value) > 0 Then
                OpnItmInfo.udtItmParameterRef(SrNo).BCN = rsSubItem.Fields("BCN").Value
            End If
            SrNo = SrNo + 1
            rsSubItem.MoveNext()
        End While
        rsSubItem.Close()

    End Sub

    ''' <summary>
    ''' The row key is built from GridRowIndex, but the grid cells further down are written on the
    ''' grid's current row.
    ''' </summary>
    Private Sub BarcodeSrno_setting_Consumed(ByRef BarcodeSrno As String, ByRef GridRowIndex As Integer, ByRef WarrantyMonth As Integer, Optional ByRef ItemCode As Long = 0)
        Dim rs As New ADODB.Recordset
        Dim strSql As String
        ' Existing serial rows for this grid row are deleted first, so scanning again replaces the
        ' entry instead of adding a second one. The row key here is 1000 + row index + 1, as for
        ' every consumed row.
        rs = C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemSerialNumer where  FormID = '" & FormID.ToString & "' and VchItemSN = " & 1000 + GridRowIndex + 1 & " ")
        ' The serial is looked up by exact match through RunSqlQueryReturn, while the delete and
        ' inserts use RunTmpSqlQueryExecute. Single quotes in the scanned text are doubled.
        strSql = "SELECT *  FROM ItemSerialNumer  where    SerialNo = '" & Replace(BarcodeSrno, "'", "''") & "'  "
        rs = C_EQ.RunSqlQueryReturn(strSql)
        ' Finally closes the lookup recordset even if an insert or a grid update throws partway
        ' through.
        Try
        ' One serial row is inserted for each matching record, and the grid cells are rewritten on
        ' each pass, so with several matches the last one sets the grid values.
        While rs.EOF = False
            ' Values are matched to the column list by position, so their order must follow that
            ' list. Alt and sub quantities are written with the sign flipped, so an AltQty of 2 is
            ' stored as -2. Text fields go through SqlTextLiteral.
            C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemSerialNumer " & _
                        "(FormID, vchcode, vchtype, VchNo, VchItemSN, Dated, ItemCode, MCCode, bincode, GridSN, SerialNo, AutoSrNo, MonthVal, WarrantyMonth, MainQty, AltQty, SubQty, MRP, SalePrice1, SalePrice2, SalePrice3, Des1, Des2, Des3, Des4, Des5, Des6, Des7, Des8, Des9, Des10, Des11, Des12, Des13, Des14, Des15, Des16, Des17, Des18, Des19, Des20, v1, v2, v3, v4, v5, Supplier) " & _
                        "VALUES (" & _
                        " '" & FormID & "'," & _
                        "" & ModVchCode & "," & _
                        "" & _
                        InventryVchtype & "," & _
                        "''," & _
                        " " & 1000 + GridRowIndex + 1 & _
                        " ," & _
                        "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , " & _
                        "" & rs.Fields("ItemCode").Value & "," & _
                        "" & vchData.MatCent & " ," & _
                        "" & rs.Fields("BinCode").Value & " , " & _
                        "" & 1 & ", '" & _
                        "" & SqlTextLiteral(rs.Fields("SerialNo").Value) & "', 0, " & _
                        "" & Month(CompanyInfoIxdatix.FYBegin) & "," & _
                        "" & 1 & ", -1," & _
                        "" & rs.Fields("AltQty").Value * -1 & " ," & _
                        "" & rs.Fields("SubQty").Value * -1 & ", " & _
                        rs.Fields("MRP").Value & ", " & _
                        rs.Fields("SalePrice1").Value & ", " & _
                        rs.Fields("SalePrice2").Value & " ," & _
                        rs.Fields("SalePrice3").Value & ", '" & _
                        SqlTextLiteral(rs.Fields("Des1").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des2").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des3").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des4").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des5").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des6").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des7").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des8").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des9").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des10").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des11").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des12").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des13").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des14").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des15").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des16").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des17").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des18").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des19").Value) & "', '" & _
                        SqlTextLiteral(rs.Fields("Des20").Value) & "'," & _
                        rs.Fields("V1").Value & "," & _
                        rs.Fields("V2").Value & "," & _
                        rs.Fields("V3").Value & ", " & _
                        rs.Fields("V4").Value & ", " & _
                        rs.Fields("V5").Value & " ,0)")

            ' Each inserted serial stores MainQty -1, while the grid shows quantity 1 and the
            ' scanned serial text in the ItemSrno cell.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemSrno).Value = BarcodeSrno
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ' The Qty cell and the MainQty cell both get the same formatted 1.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)

            ' Item settings are loaded from the item name in the current row's ItmName cell,
            ' turned into a code by MasterName2Code, together with the party, voucher type, date
            ' and the row's multi-price list.
            Dim ItemInfo As New GALRAZO.NewMasterService.udtMasterItem
            ItemInfo = GALRAZO.NewMasterService.LoadItemInfo_Vch( _
            C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, GALRAZO.NewMasterService.MasterType.Item), _
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, _
            True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value)

            ' SalePriceAppON decides which list-price column receives SalePrice1. With 0 it goes
            ' to the main-unit column at ItemPriceDecimal places, with 1 to the alt-unit column
            ' and with 2 to the sub-unit column, both at 2 places. For every one of these cases
            ' the net price uses ItemPriceDecimal. Any other value writes no price.
            Select Case ItemInfo.SalePriceAppON
                Case 0
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rs.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rs.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Case 1
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(rs.Fields("SalePrice1").Value, 2)
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rs.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                Case 2
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(rs.Fields("SalePrice1").Value, 2)
                    KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rs.Fields("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End Select

            ' Recalculation runs after the quantity and price cells are set, so it works from the
            ' new values. It runs once for each matched record.
            GridCellEditCalculate_Consumed(GrdTag_SubQty)
            rs.MoveNext()
        End While
        Finally
        rs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Nothing and DBNull both become an empty string, so a null Des column is stored as ''. Other
    ''' values go through CStr with each quote doubled, so 5'x becomes 5''x.
    ''' </summary>
    Private Function SqlTextLiteral(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return Replace(CStr(value), "'", "''")
    End Function


End Class
