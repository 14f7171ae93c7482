' Loads and records parameter and serial details for rows of an inventory voucher's consumed-item
' grid. It uses temporary tables keyed by form, voucher type and a row key of 1000 + grid row + 1.
' GetParameterDetails_Consumed reads the stored parameter rows for one consumed row and bin into
' that item's parameter array. BarcodeSrno_setting_Consumed replaces a consumed row's serial entry
' from the stock serial table, fills the grid row's serial, quantity and price cells, then
' recalculates the row. SQL is built by concatenation, and SqlTextValue doubles single quotes in
' values placed inside quoted literals.
Imports GALRAZO

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies each stored parameter row for one consumed grid row and bin into
    ''' OpnItmInfo.udtItmParameterRef, in Srno order, filling the voucher fields from the form's
    ''' current state.
    ''' </summary>
    Private Sub GetParameterDetails_Consumed(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)

        ' When parameter details are turned off, the method returns before any query, and
        ' OpnItmInfo keeps whatever parameter array it already had.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = False Then Exit Sub
        Dim RsTmp As ADODB.Recordset

        RsTmp = New ADODB.Recordset
        Dim StrSel As String
        ' The consumed row key starts at 1000, so grid row 0 reads ItemSrno 1001 and grid row 4
        ' reads 1005.
        StrSel = "SELECT *  FROM VchItemParameterDetails  where  FormID = '" & FormID & "' and  ItemSrno = " & 1000 + GridRowIndex + 1 & " and  vchtype = " & InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        Dim IntCounter As Integer
        IntCounter = 0
        RsTmp = C_EQ.RunTmpSqlQueryExecute(StrSel, 1)
        While RsTmp.EOF = False
            ' The array is resized with Preserve on every row so the element at IntCounter exists
            ' and earlier entries survive.
            ReDim Preserve OpnItmInfo.udtItmParameterRef(IntCounter + 1)
            With OpnItmInfo.udtItmParameterRef(IntCounter)
                .Vchcode = ModVchCode
                .Vchtype = InventryVchtype
                .VchNo = txtVchNo.TextBox1.Text
                .ItemSrno = 1000 + GridRowIndex + 1
                .Dated = RsTmp("Dated").Value
                .ItemCode = OpnItmInfo.MasterCode
                .MasterCode1 = RsTmp("MasterCode1").Value
                .MasterCode2 = RsTmp("MasterCode2").Value
                .BinCode = RsTmp("BINCode").Value
                .AutoBCN = RsTmp("AutoBCN").Value
                .MainPrice = RsTmp("MainPrice").Value
                .AltPrice = RsTmp("AltPrice").Value
                .SubPrice = RsTmp("SubPrice").Value
                ' A null target material centre or target bin falls back to the row's own BINCode,
                ' so the target is never left empty.
                If IsDBNull(RsTmp("TargetMC").Value) = False Then
                    .TargetMcCode = RsTmp("TargetMC").Value
                Else
                    .TargetMcCode = RsTmp("BINCode").Value
                End If
                If IsDBNull(RsTmp("TargetBin").Value) = False Then
                    .TargetBinCode = RsTmp("TargetBin").Value
                Else
                    .TargetBinCode = RsTmp("BINCode").Value
                End If
                ' Srno is renumbered 1, 2, 3… in read order rather than copied from the stored
                ' Srno.
                .Srno = IntCounter + 1
                .MainQty = RsTmp("MainQty").Value
                .AltQty = RsTmp("AltQty").Value
                .SubQty = RsTmp("SubQty").Value
                .MRP = RsTmp("MRP").Value
                .SalePrice1 = KPCurrencyFormat(RsTmp("SalePrice1").Value, 2)
                .SalePrice2 = KPCurrencyFormat(RsTmp("SalePrice2").Value, 2)
                .SalePrice3 = KPCurrencyFormat(RsTmp("SalePrice3").Value, 2)
                .ListPrice = KPCurrencyFormat(RsTmp("ListPrice").Value, 2)
                .Discount = KPCurrencyFormat(RsTmp("Discount").Value, 2)
                .Markup = KPCurrencyFormat(RsTmp("Markup").Value, 2)
                .Para1 = RsTmp("Para1").Value
                .Para2 = RsTmp("Para2").Value
                .Para3 = RsTmp("Para3").Value
                .Para4 = RsTmp("Para4").Value
                .Para5 = RsTmp("Para5").Value
                ' A null TrackingID leaves the field at its existing value instead of assigning
                ' DBNull.
                If IsDBNull(RsTmp("TrackingID").Value) = False Then
                    .TrackingID = RsTmp("TrackingID").Value
                End If
                .HSNCode = RsTmp("HSNNo").Value
                .LotNo = RsTmp("LotNo").Value
                .ManuFacDate = RsTmp("MfgDated").Value
                .ExpiryDate = RsTmp("ExpDated").Value
                .BatchNo = RsTmp("BatchNo").Value
                .V1 = RsTmp("v1").Value
                .V2 = RsTmp("v2").Value
                .V3 = RsTmp("v3").Value
                .V4 = RsTmp("v4").Value
                .V5 = RsTmp("v5").Value
                ' BCN is assigned only when the stored text is non-empty.
                If Len(RsTmp("BCN").Value) > 0 Then .BCN = RsTmp("BCN").Value

            End With
            IntCounter = IntCounter + 1
            RsTmp.MoveNext()

        End While
        RsTmp.Close()

    End Sub

    ''' <summary>
    ''' Looks up a scanned serial in the stock serial table, records it for the consumed row, and
    ''' fills the current grid row from it.
    ''' </summary>
    Private Sub BarcodeSrno_setting_Consumed(ByRef BarcodeSrno As String, ByRef GridRowIndex As Integer, ByRef WarrantyMonth As Integer, Optional ByRef ItemCode As Long = 0)
        Dim rsTmp1 As ADODB.Recordset
        rsTmp1 = New ADODB.Recordset
        Dim strsel As String

        ' Earlier serial entries for this consumed row are removed first, so a rescan replaces the
        ' row's serial instead of adding a second one. Consumed rows are keyed 1000 + row + 1.
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemSerialNumer where  FormID = '" & FormID & "' and VchItemSN = " & 1000 + GridRowIndex + 1 & " ", 1)


        ' The serial is matched exactly. If nothing matches, the loop body never runs, so the row
        ' ends with its old entry deleted and its grid cells unchanged.
        strsel = "SELECT *  FROM ItemSerialNumer  where    SerialNo = '" & SqlTextValue(BarcodeSrno) & "'  "

        rsTmp1 = C_EQ.RunSqlQueryReturn(strsel, 1)

        ' Constant columns in the insert: VchNo is empty, GridSN is 1, AutoSrNo is 0,
        ' WarrantyMonth is 1, MainQty is -1 and Supplier is 0. MonthVal is the month of the
        ' financial year's start.
        While (rsTmp1.EOF = False)
            ' The VALUES list follows the column list, one value for each column named.
            ' The entry goes under the consumed row's key with the stock record's item and bin.
            ' AltQty and SubQty are negated, and the date goes inside # delimiters.
            C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemSerialNumer (FormID, vchcode, vchtype, VchNo, VchItemSN, Dated, ItemCode, MCCode, bincode, GridSN, SerialNo, AutoSrNo, MonthVal, WarrantyMonth, MainQty, AltQty, SubQty, MRP, SalePrice1, SalePrice2, SalePrice3, Des1, Des2, Des3, Des4, Des5, Des6, Des7, Des8, Des9, Des10, Des11, Des12, Des13, Des14, Des15, Des16, Des17, Des18, Des19, Des20, v1, v2, v3, v4, v5, Supplier) VALUES ( '" & FormID & "'," & ModVchCode & "," & InventryVchtype & ",''," & 1000 + GridRowIndex + 1 & " ,#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , " & rsTmp1("ItemCode").Value & "," & vchData.MatCent & " ," & rsTmp1("BinCode").Value & " , " & 1 & ", '" & SqlTextValue(rsTmp1("SerialNo").Value) & "', 0, " & Month(NewGlobalConstant.CompanyInfoIxdatix.FYBegin) & "," & 1 & ", -1," & CDbl(rsTmp1("AltQty").Value * -1) & " ," & CDbl(rsTmp1("SubQty").Value * -1) & ", " & rsTmp1("MRP").Value & ", " & rsTmp1("SalePrice1").Value & ", " & rsTmp1("SalePrice2").Value & " ," & rsTmp1("SalePrice3").Value & ", '" & SqlTextValue(rsTmp1("Des1").Value) & "', '" & SqlTextValue(rsTmp1("Des2").Value) & "', '" & SqlTextValue(rsTmp1("Des3").Value) & "', '" & SqlTextValue(rsTmp1("Des4").Value) & "', '" & SqlTextValue(rsTmp1("Des5").Value) & "', '" & SqlTextValue(rsTmp1("Des6").Value) & "', '" & SqlTextValue(rsTmp1("Des7").Value) & "', '" & SqlTextValue(rsTmp1("Des8").Value) & "', '" & SqlTextValue(rsTmp1("Des9").Value) & "', '" & SqlTextValue(rsTmp1("Des10").Value) & "', '" & SqlTextValue(rsTmp1("Des11").Value) & "', '" & SqlTextValue(rsTmp1("Des12").Value) & "', '" & SqlTextValue(rsTmp1("Des13").Value) & "', '" & SqlTextValue(rsTmp1("Des14").Value) & "', '" & SqlTextValue(rsTmp1("Des15").Value) & "', '" & SqlTextValue(rsTmp1("Des16").Value) & "', '" & SqlTextValue(rsTmp1("Des17").Value) & "', '" & SqlTextValue(rsTmp1("Des18").Value) & "', '" & SqlTextValue(rsTmp1("Des19").Value) & "', '" & SqlTextValue(rsTmp1("Des20").Value) & "'," & rsTmp1("V1").Value & "," & rsTmp1("V2").Value & "," & rsTmp1("V3").Value & ", " & rsTmp1("V4").Value & ", " & rsTmp1("V5").Value & " ,0)", 1)



            ' The grid row's serial and quantity cells are set to one unit, matching the single
            ' serial just recorded.
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_ItemSrno).Value = BarcodeSrno

            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentCell.RowIndex).Cells(GrdTag_Qty).Value = KPQuantityFormat(1, GlobalConstant.ConfInventoryVij.QtyDecimal)
            Dim ItmCode As Long
            ' The item code is resolved from the name shown in the grid row, not from the serial
            ' record's ItemCode.
            ItmCode = C_MS.MasterName2Code(KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, 6, 0)

            Dim udtItemInfo As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(ItmCode, KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, False, 0, False, False, 201, "", "", "", 1)

            ' SalePriceAppON selects the list-price cell that receives SalePrice1: 0 uses
            ' ListPriceMU, 1 uses ListPriceAU and 2 uses ListPriceSU. Each case also sets
            ' NetPriceAllUnit, and any other value leaves both cells unchanged.
            If udtItemInfo.SalePriceAppON = 0 Then
                KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(rsTmp1("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsTmp1("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf udtItemInfo.SalePriceAppON = 1 Then
                KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(rsTmp1("SalePrice1").Value, 2)
                KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsTmp1("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ElseIf udtItemInfo.SalePriceAppON = 2 Then
                KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(rsTmp1("SalePrice1").Value, 2)
                KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_NetPriceAllUnit).Value = KPCurrencyFormat(rsTmp1("SalePrice1").Value, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If


            ' Recalculating after the quantity and price cells are written lets the row's derived
            ' values reflect them.
            GridCellEditCalculate_Consumed(GrdTag_SubQty, 0, False)
            rsTmp1.MoveNext()
        End While
        rsTmp1.Close()

    End Sub

    ''' <summary>
    ''' Converts the value to text and doubles each single quote, so a'b becomes a''b and stays
    ''' inside one SQL literal. A Nothing value gives empty text.
    ''' </summary>
    Private Shared Function SqlTextValue(ByVal Value As Object) As String
        Return Replace("" & Value, "'", "''")
    End Function

End Class
