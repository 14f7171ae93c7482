' Rebuilds the voucher form's in-memory grid rows in vchData.GridInfo from the temporary tables
' tran2, AddFldInfo and VchBinItem, all filtered by the form's FormID. The call either reloads
' every row (the default argument 1000) or refreshes only the row whose Srno equals the argument.
' Each tran2 row is filled in a fixed order: additional-field entries, then its bin breakdown with
' per-bin detail helpers, then the row's own columns. Which bin branch runs, and some row values,
' depend on InventryVchtype, txtMode, txtMatCent and ConfInventoryVij. A single-row refresh
' assumes a full load has already sized GridInfo.
Imports GALRAZO.InventryVoucherUDT
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' rowIndex selects the mode: any value below 1000 reloads that one row, and 1000 or more
    ''' reloads all rows. Because the parameter is ByRef, the loop overwrites it with each Srno it
    ''' reads. A caller that passes a variable therefore gets back the last Srno loaded, or its own
    ''' value if tran2 had no matching row.
    ''' </summary>
    Private Sub CvsetLoadDataFromInsertGrid(Optional ByRef rowIndex As Integer = 1000)
        Try
            ' These recordsets hold, in turn, the tran2 row(s), the additional-field rows and the
            ' bin rows of the row being filled.
            Dim tmpRsVch As New ADODB.Recordset
            tmpRsVch.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Dim tmpRsAddFld As New ADODB.Recordset
            tmpRsAddFld.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Dim tmpRsBinDetails As New ADODB.Recordset
            tmpRsBinDetails.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Dim tmpRs_ItemListDetails As New ADODB.Recordset
            tmpRs_ItemListDetails.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Dim strSql As String
            Dim temprow As Integer
            Dim I As Integer
            Dim rowCount As Integer
            ' Holds item master data, fetched only when a tran2 row has no stored stock-balance
            ' flag.
            Dim ItemListMinDet As GALRAZO.NewMasterService.udtMasterItem
            'Loading single row of data
            If rowIndex < 1000 Then
                ' Doubling each apostrophe keeps FormID inside the quoted literal, so a FormID of
                ' A'B is sent as 'A''B'. rowIndex is an Integer and is appended as it is.
                strSql = "SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and  Srno = " & rowIndex
                tmpRsVch = C_EQ.RunTmpSqlQueryExecute(strSql, 1)
                ' The additional-field rows are queried again for each row inside the loop, and
                ' that per-row query supplies the data that is actually read.
                If VchSer.AddFld = True Then
                    strSql = "SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridRowIndex = " & rowIndex
                    tmpRsAddFld = C_EQ.RunTmpSqlQueryExecute(strSql, 1)
                End If
                ' In single-row mode the row is written to GridInfo(rowIndex) without resizing the
                ' array. GridInfo must therefore already reach that index, which a prior full load
                ' guarantees by sizing it to 0..999.
                temprow = rowIndex
            Else
                ' Erase drops the old array, so the ReDim Preserve that follows yields 1000
                ' default elements (0 to 999). Because of this, no field from an earlier load
                ' survives a full reload.
                Erase vchData.GridInfo
                ReDim Preserve vchData.GridInfo(999)
                ' The work-order array is cleared and resized to the same 1000 slots, but nothing
                ' in this method fills it.
                Erase vchData.GridInfoWorkOrder
                ReDim Preserve vchData.GridInfoWorkOrder(999)
                temprow = 0
                ' The SrNo < 1000 filter keeps every Srno inside the 0..999 bounds just allocated.
                ' The ordering loads rows in ascending grid position.
                strSql = "SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and  SrNo < 1000 order by SrNo"
                tmpRsVch = C_EQ.RunTmpSqlQueryExecute(strSql, 1)
            End If

            rowCount = 1
            ' Each tran2 row is processed in three stages: additional fields first, then bin rows,
            ' then the row's own columns. A row with no matching AddFldInfo or VchBinItem records
            ' simply gets no entries in those arrays.
            Do While Not tmpRsVch.EOF
                ' The grid index is taken from the stored Srno rather than a running counter. A
                ' tran2 Srno of 3 is therefore written to GridInfo(3), even if rows 0 to 2 are
                ' missing.
                rowIndex = tmpRsVch.Fields("Srno").Value
                temprow = rowIndex
                I = 0
                '******** Addfld data
                If VchSer.AddFld = True Then
                    ' State 1 is the ADO open state. An open recordset is closed before the
                    ' variable is reassigned to the next query's result.
                    If tmpRsAddFld.State = 1 Then tmpRsAddFld.Close()
                    strSql = "SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridRowIndex = " & rowIndex
                    tmpRsAddFld = C_EQ.RunTmpSqlQueryReturn(strSql, 1)
                    Do While Not tmpRsAddFld.EOF
                        ' Info grows by one element per AddFldInfo record, keeping earlier
                        ' entries. Record order from the query becomes the index order, e.g. three
                        ' records fill Info(0), Info(1) and Info(2).
                        ReDim Preserve vchData.GridInfo(temprow).udtAddFieldMultiple.Info(I)
                        vchData.GridInfo(temprow).udtAddFieldMultiple.Info(I).AddfldNumber1 = tmpRsAddFld.Fields("AddFld1").Value
                        vchData.GridInfo(temprow).udtAddFieldMultiple.Info(I).AddfldNumber2 = tmpRsAddFld.Fields("AddFld2").Value
                        vchData.GridInfo(temprow).udtAddFieldMultiple.Info(I).AddfldNumber3 = tmpRsAddFld.Fields("AddFld3").Value
                        vchData.GridInfo(temprow).udtAddFieldMultiple.Info(I).CopyToResult = tmpRsAddFld.Fields("CopyToResult").Value
                        I = I + 1
                        tmpRsAddFld.MoveNext()
                    Loop
                End If
                '*******
                If tmpRsAddFld.State = 1 Then tmpRsAddFld.Close()
                ' VchBinItem numbers grid rows from 1, while tran2 Srno starts at 0, hence the +1.
                ' The row at Srno 0 reads bins with GridSrNo 1.
                strSql = "SELECT *  FROM  VchBinItem  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridSrNo = " & temprow + 1
                tmpRsBinDetails = C_EQ.RunTmpSqlQueryExecute(strSql, 1)
                I = 0
                Do While Not tmpRsBinDetails.EOF
                    ' The slot is added before the voucher-type test. For a type in neither list
                    ' below, the element exists but keeps default values, and no detail helpers
                    ' run for it.
                    ReDim Preserve vchData.GridInfo(temprow).udtVchItemMCBinRef(I)
                    ' For this group of voucher types, quantities and amounts are stored in
                    ' VchBinItem with the opposite sign. They are multiplied by -1 on load, so the
                    ' grid shows them with the sign flipped back.
                    If InventryVchtype = 9 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 _
                    Or InventryVchtype = 31 Or InventryVchtype = 11 Or InventryVchtype = 12 _
                    Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 _
                    Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).SrNo = tmpRsBinDetails.Fields("SrNo").Value
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).GridSrNo = tmpRsBinDetails.Fields("GridSrNo").Value
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).MCCode = tmpRsBinDetails.Fields("MasterCode1").Value
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin = tmpRsBinDetails.Fields("MasterCode2").Value
                        ' A null TargetBin falls back to the source bin (MasterCode2), so
                        ' TargetBin is always populated for loaded bins.
                        If IsDBNull(tmpRsBinDetails.Fields("TargetBin").Value) = False Then
                            vchData.GridInfo(temprow).udtVchItemMCBinRef(I).TargetBin = tmpRsBinDetails.Fields("TargetBin").Value
                        Else
                            vchData.GridInfo(temprow).udtVchItemMCBinRef(I).TargetBin = vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin
                        End If
                        ' Example: a v1 of -4.5 becomes 4.5 before being passed to
                        ' KPCurrencyFormat with ConfInventoryVij.QtyDecimal as the decimal count.
                        ' Alternate and sub quantities use their own decimal settings, and money
                        ' columns use 2.
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).MainQty = GlobalConstant.KPCurrencyFormat(tmpRsBinDetails.Fields("v1").Value * -1, ConfInventoryVij.QtyDecimal)
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).AltQty = GlobalConstant.KPCurrencyFormat(tmpRsBinDetails.Fields("v2").Value * -1, ConfInventoryVij.AltQtyDecimal)
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).SubQty = GlobalConstant.KPCurrencyFormat(tmpRsBinDetails.Fields("v3").Value * -1, ConfInventoryVij.SubUnitDecimal)
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Amount = GlobalConstant.KPCurrencyFormat(tmpRsBinDetails.Fields("v4").Value * -1, 2)
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Discount = GlobalConstant.KPCurrencyFormat(tmpRsBinDetails.Fields("v5").Value * -1, 2)
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).NetAmt = GlobalConstant.KPCurrencyFormat(tmpRsBinDetails.Fields("v6").Value * -1, 2)
                        ' Each helper receives the grid row index and the current bin entry, plus
                        ' the bin code where needed, to pull serial, MRP, parameter, batch, labour
                        ' and job details for that bin. These calls come after MCCode and Bin are
                        ' set, because they use those values.
                        GetSerialNumberDetails(temprow, vchData.GridInfo(temprow).udtVchItemMCBinRef(I), vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin)
                        GetMRPWiseDetails(temprow, vchData.GridInfo(temprow).udtVchItemMCBinRef(I), vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin)
                        GetParameterDetails(temprow, vchData.GridInfo(temprow).udtVchItemMCBinRef(I), vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin)
                        GetBatchDetails(temprow, vchData.GridInfo(temprow).udtVchItemMCBinRef(I), vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin)
                        GetLabourDetails(temprow, vchData.GridInfo(temprow).udtVchItemMCBinRef(I), vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin)
                        GetJobIdDetails(temprow, vchData.GridInfo(temprow).udtVchItemMCBinRef(I))
                        ' Bundle details load only when bundles are enabled. MaintainUID chooses
                        ' between the UID-based helper and the plain one, so at most one of the
                        ' two runs per bin.
                        If ConfInventoryVij.EnableBundle = True And ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then
                            GetBundleUIDDetails(temprow, vchData.GridInfo(temprow).udtVchItemMCBinRef(I), vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin)
                        End If
                        If ConfInventoryVij.EnableBundle = True And ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then
                            GetBundleDetails(temprow, vchData.GridInfo(temprow).udtVchItemMCBinRef(I), vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin)
                        End If
                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 _
                    Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 _
                    Or InventryVchtype = 27 Or InventryVchtype = 3 Or InventryVchtype = 6 Then
                        ' This second group of voucher types keeps the stored signs, e.g. a v1 of
                        ' 4.5 is passed as 4.5. Otherwise the fields and helper calls mirror the
                        ' first branch.
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).SrNo = tmpRsBinDetails.Fields("SrNo").Value
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).GridSrNo = tmpRsBinDetails.Fields("GridSrNo").Value
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).MCCode = tmpRsBinDetails.Fields("MasterCode1").Value
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin = tmpRsBinDetails.Fields("MasterCode2").Value
                        If IsDBNull(tmpRsBinDetails.Fields("TargetBin").Value) = False Then
                            vchData.GridInfo(temprow).udtVchItemMCBinRef(I).TargetBin = tmpRsBinDetails.Fields("TargetBin").Value
                        Else
                            vchData.GridInfo(temprow).udtVchItemMCBinRef(I).TargetBin = vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin
                        End If
                        ' The decimal settings match the negating branch, so the only difference
                        ' between the two groups is the sign.
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).MainQty = GlobalConstant.KPCurrencyFormat(tmpRsBinDetails.Fields("v1").Value, ConfInventoryVij.QtyDecimal)
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).AltQty = GlobalConstant.KPCurrencyFormat(tmpRsBinDetails.Fields("v2").Value, ConfInventoryVij.AltQtyDecimal)
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).SubQty = GlobalConstant.KPCurrencyFormat(tmpRsBinDetails.Fields("v3").Value, ConfInventoryVij.SubUnitDecimal)
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Amount = GlobalConstant.KPCurrencyFormat(tmpRsBinDetails.Fields("v4").Value, 2)
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Discount = GlobalConstant.KPCurrencyFormat(tmpRsBinDetails.Fields("v5").Value, 2)
                        vchData.GridInfo(temprow).udtVchItemMCBinRef(I).NetAmt = GlobalConstant.KPCurrencyFormat(tmpRsBinDetails.Fields("v6").Value, 2)
                        GetSerialNumberDetails(temprow, vchData.GridInfo(temprow).udtVchItemMCBinRef(I), vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin)
                        GetMRPWiseDetails(temprow, vchData.GridInfo(temprow).udtVchItemMCBinRef(I), vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin)
                        GetParameterDetails(temprow, vchData.GridInfo(temprow).udtVchItemMCBinRef(I), vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin)
                        GetBatchDetails(temprow, vchData.GridInfo(temprow).udtVchItemMCBinRef(I), vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin)
                        GetLabourDetails(temprow, vchData.GridInfo(temprow).udtVchItemMCBinRef(I), vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin)
                        GetJobIdDetails(temprow, vchData.GridInfo(temprow).udtVchItemMCBinRef(I))
                        If ConfInventoryVij.EnableBundle = True And ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then
                            GetBundleUIDDetails(temprow, vchData.GridInfo(temprow).udtVchItemMCBinRef(I), vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin)
                        End If
                        If ConfInventoryVij.EnableBundle = True And ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then
                            GetBundleDetails(temprow, vchData.GridInfo(temprow).udtVchItemMCBinRef(I), vchData.GridInfo(temprow).udtVchItemMCBinRef(I).Bin)
                        End If
                    End If
                    I = I + 1
                    tmpRsBinDetails.MoveNext()
                Loop
                ' The bin recordset is closed per row because the next row runs a fresh query into
                ' the same variable.
                If tmpRsBinDetails.State = 1 Then tmpRsBinDetails.Close()

                ' GridInfo stores a one-based SrNo, while tran2 stores it zero-based: tran2 Srno 0
                ' becomes SrNo 1.
                vchData.GridInfo(temprow).SrNo = tmpRsVch.Fields("SrNo").Value + 1
                ' Null-guarded fields leave the existing GridInfo value in place when the column
                ' is null. In a single-row refresh, that means the previous value is kept.
                If IsDBNull(tmpRsVch.Fields("TranType").Value) = False Then vchData.GridInfo(temprow).TranType = tmpRsVch.Fields("TranType").Value
                If IsDBNull(tmpRsVch.Fields("SeriesCode").Value) = False Then vchData.GridInfo(temprow).SeriesCode = tmpRsVch.Fields("SeriesCode").Value
                If IsDBNull(tmpRsVch.Fields("ItemCode").Value) = False Then vchData.GridInfo(temprow).ItemCode = tmpRsVch.Fields("ItemCode").Value
                ' When the stored flag is null, the item is looked up through LoadItemInfo_Vch
                ' using the row's item code and price list with the header party, voucher type and
                ' date. Only MaintainStk is taken from the result.
                If IsDBNull(tmpRsVch.Fields("ItemMaintainStkBalance").Value) Then
                    ItemListMinDet = GALRAZO.NewMasterService.LoadItemInfo_Vch(tmpRsVch.Fields("ItemCode").Value, "", True, vchData.Party, vchData.VchType, vchData.VchDate, tmpRsVch.Fields("ItemMultiPriceLst").Value, False, 0, False, False, 201, "", "", "", 1)
                    vchData.GridInfo(temprow).ItemMaintainStkBalance = ItemListMinDet.MaintainStk
                Else
                    vchData.GridInfo(temprow).ItemMaintainStkBalance = tmpRsVch.Fields("ItemMaintainStkBalance").Value
                End If

1214:           vchData.GridInfo(temprow).VchType = vchData.VchType
                ' A row with no stored date inherits the voucher header date.
                If IsDBNull(tmpRsVch.Fields("VchDate").Value) = False Then
1215:               vchData.GridInfo(temprow).VchDate = tmpRsVch.Fields("VchDate").Value
                Else
                    vchData.GridInfo(temprow).VchDate = vchData.VchDate
                End If

                ' A missing dual date also falls back to the header VchDate, not to a separate
                ' dual date.
                If IsDBNull(tmpRsVch.Fields("VchDualDate").Value) = False Then
                    vchData.GridInfo(temprow).VchDualDate = tmpRsVch.Fields("VchDualDate").Value
                Else
                    vchData.GridInfo(temprow).VchDualDate = vchData.VchDate
                End If
1216:           vchData.GridInfo(temprow).VchCode = vchData.VchCode
                ' A null Vchno falls back to the voucher number currently typed in txtVchNo.
                If IsDBNull(tmpRsVch.Fields("Vchno").Value) = False Then
1217:               vchData.GridInfo(temprow).Vchno = tmpRsVch.Fields("Vchno").Value
                Else
                    vchData.GridInfo(temprow).Vchno = Me.txtVchNo.TextBox1.Text
                End If
                ' RecType is set only for these mode and voucher-type pairs: 16 for Against
                ' Challan on type 9 and for Challan Reversal on types 4 or 39, and 17 for Against
                ' Challan on type 2 and for Challan Reversal on type 11. Any other case leaves
                ' RecType unchanged, which after a full load is the default value.
                If (Me.txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = 9) Then
                    vchData.GridInfo(temprow).RecType = 16
                End If
                If (Me.txtMode.TextBox1.Text = "Challan Reversal" And (InventryVchtype = 4 Or InventryVchtype = 39)) Then
                    vchData.GridInfo(temprow).RecType = 16
                End If
                If (Me.txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = 2) Then
                    vchData.GridInfo(temprow).RecType = 17
                End If
                If (Me.txtMode.TextBox1.Text = "Challan Reversal" And InventryVchtype = 11) Then
                    vchData.GridInfo(temprow).RecType = 17
                End If

                ' The unit codes are read without a null check, unlike the name fields below.
                vchData.GridInfo(temprow).MainUnit = tmpRsVch.Fields("MainUnit").Value
                vchData.GridInfo(temprow).AltUnit = tmpRsVch.Fields("AltUnit").Value
                vchData.GridInfo(temprow).SubUnit = tmpRsVch.Fields("SubUnit").Value
                If IsDBNull(tmpRsVch.Fields("ItemName").Value) = False Then vchData.GridInfo(temprow).ItemName = tmpRsVch.Fields("ItemName").Value
                If IsDBNull(tmpRsVch.Fields("MCName").Value) = False Then vchData.GridInfo(temprow).MatCentName = tmpRsVch.Fields("MCName").Value
                ' Display names are resolved from the stored codes through MasterCode2Name, rather
                ' than read from tran2.
                vchData.GridInfo(temprow).MainUnitName = C_MS.MasterCode2Name(tmpRsVch.Fields("MainUnit").Value)
                vchData.GridInfo(temprow).AltUnitName = C_MS.MasterCode2Name(tmpRsVch.Fields("AltUnit").Value)
                vchData.GridInfo(temprow).SubUnitName = C_MS.MasterCode2Name(tmpRsVch.Fields("SubUnit").Value)
                vchData.GridInfo(temprow).AccPostName_name = C_MS.MasterCode2Name(tmpRsVch.Fields("AccPostName").Value)
                If IsDBNull(tmpRsVch.Fields("ItemSrno").Value) = False Then vchData.GridInfo(temprow).ItemSerialNo = tmpRsVch.Fields("ItemSrno").Value
                ' The free-unit name is copied from the main unit name, not resolved from the
                ' FreeUnit code.
                vchData.GridInfo(temprow).FreeUnitName = vchData.GridInfo(temprow).MainUnitName
                vchData.GridInfo(temprow).PerUnitSelectionName = C_MS.MasterCode2Name(tmpRsVch.Fields("PerUnitSelection").Value)
                If IsDBNull(tmpRsVch.Fields("GrdTag_Unit").Value) = False Then vchData.GridInfo(temprow).GrdTag_UnitName = C_MS.MasterCode2Name(tmpRsVch.Fields("GrdTag_Unit").Value)
                vchData.GridInfo(temprow).AccPostName = tmpRsVch.Fields("AccPostName").Value
                If IsDBNull(tmpRsVch.Fields("UnitSelection").Value) = False Then
                    vchData.GridInfo(temprow).RatePerUnit = tmpRsVch.Fields("ListPriceAllUnit").Value
                Else
                    vchData.GridInfo(temprow).RatePerUnit = tmpRsVch.Fields("ListPriceAllUnit").Value
                End If
                vchData.GridInfo(temprow).PerUnitSelection = tmpRsVch.Fields("PerUnitSelection").Value
                ' When FreeUnit is null, the grid-tag unit code is used in its place.
                If IsDBNull(tmpRsVch.Fields("FreeUnit").Value) = False Then
                    vchData.GridInfo(temprow).FreeUnit = tmpRsVch.Fields("FreeUnit").Value
                Else
                    vchData.GridInfo(temprow).FreeUnit = tmpRsVch.Fields("GrdTag_Unit").Value
                End If

                ' The grid-tag unit code, like its name above, is assigned only when present.
                If IsDBNull(tmpRsVch.Fields("GrdTag_Unit").Value) = False Then vchData.GridInfo(temprow).GrdTag_Unit = tmpRsVch.Fields("GrdTag_Unit").Value
                vchData.GridInfo(temprow).ItemCostPriceBSundryAdjustment = tmpRsVch.Fields("ItemCostPriceBSundryAdjustment").Value
                vchData.GridInfo(temprow).ItemAlias = tmpRsVch.Fields("ItemAlias").Value
                If IsDBNull(tmpRsVch.Fields("AliasSelected").Value) = False Then vchData.GridInfo(temprow).ItemAliasName = tmpRsVch.Fields("AliasSelected").Value
                vchData.GridInfo(temprow).ItemPriceCategory = tmpRsVch.Fields("ItemPriceCategory").Value
1223:           vchData.GridInfo(temprow).ItemDisStrature = tmpRsVch.Fields("ItemDisStrature").Value
1224:           vchData.GridInfo(temprow).ItemMarkStrature = tmpRsVch.Fields("ItemMarkStrature").Value
1256:           vchData.GridInfo(temprow).AddFld1 = tmpRsVch.Fields("AddFld1").Value
1257:           vchData.GridInfo(temprow).AddFld2 = tmpRsVch.Fields("AddFld2").Value
1258:           vchData.GridInfo(temprow).AddFld3 = tmpRsVch.Fields("AddFld3").Value
1261:           vchData.GridInfo(temprow).ItemMRP = tmpRsVch.Fields("ItemMRP").Value
1266:           vchData.GridInfo(temprow).MainQty = tmpRsVch.Fields("MainQty").Value
1267:
1270:           vchData.GridInfo(temprow).FreeMU = tmpRsVch.Fields("FreeMU").Value
1271:           vchData.GridInfo(temprow).ListPriceMU = tmpRsVch.Fields("ListPriceMU").Value
1272:
1273:           vchData.GridInfo(temprow).ConFAU = tmpRsVch.Fields("ConFAU").Value
1274:
1275:
1276:           vchData.GridInfo(temprow).ConFTypeAU = tmpRsVch.Fields("ConFTypeAU").Value
1286:           vchData.GridInfo(temprow).AltQty = tmpRsVch.Fields("AltQty").Value
1288:           vchData.GridInfo(temprow).FreeAU = tmpRsVch.Fields("FreeAU").Value
1289:           vchData.GridInfo(temprow).ListPriceAU = tmpRsVch.Fields("ListPriceAU").Value
1290:
1291:
1292:           vchData.GridInfo(temprow).ConFSU = tmpRsVch.Fields("ConFSU").Value
                vchData.GridInfo(temprow).ConFTypeSU = tmpRsVch.Fields("ConFTypeSU").Value
1302:
1303:           vchData.GridInfo(temprow).SubQty = tmpRsVch.Fields("SubQty").Value
1305:           vchData.GridInfo(temprow).FreeSU = tmpRsVch.Fields("FreeSU").Value
1306:           vchData.GridInfo(temprow).ListPriceSU = tmpRsVch.Fields("ListPriceSU").Value
1307:
1308:           vchData.GridInfo(temprow).ListPriceAllUnit = tmpRsVch.Fields("ListPriceAllUnit").Value
1310:
1311:           vchData.GridInfo(temprow).BCN = tmpRsVch.Fields("BCN").Value
1312:           vchData.GridInfo(temprow).Para1 = C_MS.MasterParameterCode2Name(tmpRsVch.Fields("Para1").Value)
1313:           vchData.GridInfo(temprow).Para2 = C_MS.MasterParameterCode2Name(tmpRsVch.Fields("Para2").Value)
1314:           vchData.GridInfo(temprow).Para3 = C_MS.MasterParameterCode2Name(tmpRsVch.Fields("Para3").Value)
1315:           vchData.GridInfo(temprow).Para4 = C_MS.MasterParameterCode2Name(tmpRsVch.Fields("Para4").Value)
1316:           vchData.GridInfo(temprow).Para5 = C_MS.MasterParameterCode2Name(tmpRsVch.Fields("Para5").Value)
1317:
1318:           If InventryVchtype <> 8 Then
                    ' For every voucher type other than 8, a visible material-centre box makes the
                    ' header MatCent override the stored code for each row.
                    If txtMatCent.Visible Then
                        vchData.GridInfo(temprow).MatCentCode = vchData.MatCent
                    Else
                        vchData.GridInfo(temprow).MatCentCode = tmpRsVch.Fields("MatCentCode").Value
                    End If
                Else
                    ' For type 8, a visible material-centre box makes the header Party code serve
                    ' as the row's material centre.
                    If txtMatCent.Visible Then
                        vchData.GridInfo(temprow).MatCentCode = vchData.Party
                    Else
                        vchData.GridInfo(temprow).MatCentCode = tmpRsVch.Fields("MatCentCode").Value
                    End If
                End If
                ' FreeQty is copied as stored, with no null check.
                vchData.GridInfo(temprow).FreeQty = tmpRsVch.Fields("FreeQty").Value
1334:
1335:           vchData.GridInfo(temprow).Desc1 = tmpRsVch.Fields("Desc1").Value
1336:           vchData.GridInfo(temprow).Desc2 = tmpRsVch.Fields("Desc2").Value
1337:           vchData.GridInfo(temprow).Desc3 = tmpRsVch.Fields("Desc3").Value
1338:
1339:
1345:
1346:           vchData.GridInfo(temprow).Desc4 = tmpRsVch.Fields("Desc4").Value
1347:           vchData.GridInfo(temprow).Desc5 = tmpRsVch.Fields("Desc5").Value
1348:           vchData.GridInfo(temprow).Desc6 = tmpRsVch.Fields("Desc6").Value
1349:           vchData.GridInfo(temprow).Desc7 = tmpRsVch.Fields("Desc7").Value
1350:           vchData.GridInfo(temprow).Desc8 = tmpRsVch.Fields("Desc8").Value
1351:           vchData.GridInfo(temprow).Desc9 = tmpRsVch.Fields("Desc9").Value
1352:           vchData.GridInfo(temprow).Desc10 = tmpRsVch.Fields("Desc10").Value
1353:
1354:
1355:           vchData.GridInfo(temprow).Desc11 = tmpRsVch.Fields("Desc11").Value
1356:           vchData.GridInfo(temprow).Desc12 = tmpRsVch.Fields("Desc12").Value
1357:           vchData.GridInfo(temprow).Desc13 = tmpRsVch.Fields("Desc13").Value
1358:           vchData.GridInfo(temprow).Desc14 = tmpRsVch.Fields("Desc14").Value
1359:           vchData.GridInfo(temprow).Desc15 = tmpRsVch.Fields("Desc15").Value
1360:           vchData.GridInfo(temprow).Desc16 = tmpRsVch.Fields("Desc16").Value
1361:           vchData.GridInfo(temprow).Desc17 = tmpRsVch.Fields("Desc17").Value
1362:           vchData.GridInfo(temprow).Desc18 = tmpRsVch.Fields("Desc18").Value
1363:           vchData.GridInfo(temprow).Desc19 = tmpRsVch.Fields("Desc19").Value
1364:           vchData.GridInfo(temprow).Desc20 = tmpRsVch.Fields("Desc20").Value
1365:
1366:
1367:
1368:           vchData.GridInfo(temprow).NetAmt = tmpRsVch.Fields("NetAmt").Value
1369:           vchData.GridInfo(temprow).Amount = tmpRsVch.Fields("Amount").Value
1370:           vchData.GridInfo(temprow).IGSTPer = tmpRsVch.Fields("IGSTPer").Value
1371:           vchData.GridInfo(temprow).CGSTPer = tmpRsVch.Fields("CGSTPer").Value
1372:           vchData.GridInfo(temprow).SGSTPer = tmpRsVch.Fields("SGSTPer").Value
1373:
1374:           vchData.GridInfo(temprow).IGSTAmt = tmpRsVch.Fields("IGSTAmt").Value
1375:           vchData.GridInfo(temprow).CGSTAmt = tmpRsVch.Fields("CGSTAmt").Value
1376:           vchData.GridInfo(temprow).SGSTAmt = tmpRsVch.Fields("SGSTAmt").Value
1377:
1378:
1379:           vchData.GridInfo(temprow).ListPriceMU = tmpRsVch.Fields("ListPriceMU").Value
1380:           vchData.GridInfo(temprow).Discount1 = tmpRsVch.Fields("Discount1").Value
1381:           vchData.GridInfo(temprow).DisAmt1 = tmpRsVch.Fields("DisAmt1").Value
1382:           vchData.GridInfo(temprow).Discount2 = tmpRsVch.Fields("Discount2").Value
1383:           vchData.GridInfo(temprow).DisAmt2 = tmpRsVch.Fields("DisAmt2").Value
1384:           vchData.GridInfo(temprow).Discount3 = tmpRsVch.Fields("Discount3").Value
1385:           vchData.GridInfo(temprow).DisAmt3 = tmpRsVch.Fields("DisAmt3").Value
1386:           vchData.GridInfo(temprow).Discount4 = tmpRsVch.Fields("Discount4").Value
1387:           vchData.GridInfo(temprow).DisAmt4 = tmpRsVch.Fields("DisAmt4").Value
1388:           If IsDBNull(tmpRsVch.Fields("Discount5").Value) = False Then
                    ' Discount5 is the only discount rate guarded against null. Its amount,
                    ' DisAmt5, is read unguarded.
                    vchData.GridInfo(temprow).Discount5 = tmpRsVch.Fields("Discount5").Value
                End If
1389:           vchData.GridInfo(temprow).DisAmt5 = tmpRsVch.Fields("DisAmt5").Value
1390:           vchData.GridInfo(temprow).TotalDiscount = tmpRsVch.Fields("TotalDiscount").Value
1391:           vchData.GridInfo(temprow).AfterDiscount = tmpRsVch.Fields("AfterDiscount").Value
1392:
1393:
1394:
1395:
1396:
1397:
1398:
1399:           vchData.GridInfo(temprow).Markup1 = tmpRsVch.Fields("Markup1").Value
1400:           vchData.GridInfo(temprow).Markamt1 = tmpRsVch.Fields("Markamt1").Value
1401:           vchData.GridInfo(temprow).Markup2 = tmpRsVch.Fields("Markup2").Value
1402:           vchData.GridInfo(temprow).Markamt2 = tmpRsVch.Fields("Markamt2").Value
1403:           vchData.GridInfo(temprow).Markup3 = tmpRsVch.Fields("Markup3").Value
1404:           vchData.GridInfo(temprow).Markamt3 = tmpRsVch.Fields("Markamt3").Value
1405:           vchData.GridInfo(temprow).Markup4 = tmpRsVch.Fields("Markup4").Value
1406:           vchData.GridInfo(temprow).Markamt4 = tmpRsVch.Fields("Markamt4").Value
1407:           vchData.GridInfo(temprow).Markup5 = tmpRsVch.Fields("Markup5").Value
1408:           vchData.GridInfo(temprow).Markamt5 = tmpRsVch.Fields("Markamt5").Value
1409:
1410:
1411:           vchData.GridInfo(temprow).TotalMarkup = tmpRsVch.Fields("TotalMarkup").Value
1412:
1413:           vchData.GridInfo(temprow).NetPriceAllUnit = tmpRsVch.Fields("NetPriceAllUnit").Value
1415:
1416:           vchData.GridInfo(temprow).NetPriceMU = tmpRsVch.Fields("NetPriceMU").Value
1417:           vchData.GridInfo(temprow).NetPriceAU = tmpRsVch.Fields("NetPriceAU").Value
1418:           vchData.GridInfo(temprow).NetPriceSU = tmpRsVch.Fields("NetPriceSU").Value
1419:
1420:           vchData.GridInfo(temprow).AmtBeforeTax = NewGlobalConstant.KP_DoubleValue(tmpRsVch.Fields("AmtBeforeTax").Value, 2)
1421:
1422:
1424:           vchData.GridInfo(temprow).GSTIGST = NewGlobalConstant.KP_DoubleValue(tmpRsVch.Fields("GSTIGST").Value, 2)
1425:           vchData.GridInfo(temprow).GSTIGST_AMT = NewGlobalConstant.KP_DoubleValue(tmpRsVch.Fields("GSTIGST_AMT").Value, 2)
1426:
1427:           vchData.GridInfo(temprow).CessIGSTPer = NewGlobalConstant.KP_DoubleValue(tmpRsVch.Fields("CessIGSTPer").Value, 2)
1428:           vchData.GridInfo(temprow).CessIGSTAmt = NewGlobalConstant.KP_DoubleValue(tmpRsVch.Fields("CessIGSTAmt").Value, 2)
1429:
1430:           vchData.GridInfo(temprow).ACessIGSTPer = NewGlobalConstant.KP_DoubleValue(tmpRsVch.Fields("ACessIGSTPer").Value, 2)
1431:           vchData.GridInfo(temprow).ACessIGSTAmt = NewGlobalConstant.KP_DoubleValue(tmpRsVch.Fields("ACessIGSTAmt").Value, 2)
1432:
1433:           vchData.GridInfo(temprow).GSTCGST = NewGlobalConstant.KP_DoubleValue(tmpRsVch.Fields("GSTCGST").Value, 2)
1434:           vchData.GridInfo(temprow).GSTCGST_AMT = NewGlobalConstant.KP_DoubleValue(tmpRsVch.Fields("GSTCGST_AMT").Value, 2)
1435:
1436:
1437:           vchData.GridInfo(temprow).GSTSGST = NewGlobalConstant.KP_DoubleValue(tmpRsVch.Fields("GSTSGST").Value, 2)
1438:           vchData.GridInfo(temprow).GSTSGST_AMT = NewGlobalConstant.KP_DoubleValue(tmpRsVch.Fields("GSTSGST_AMT").Value, 2)
1439:
1440:
1441:           vchData.GridInfo(temprow).TaxType = tmpRsVch.Fields("TaxType").Value
1442:
1443:
1458:
1460:           vchData.GridInfo(temprow).TaxAmt = tmpRsVch.Fields("TaxAmt").Value
1461:
1462:
1463:           vchData.GridInfo(temprow).NetAmt = tmpRsVch.Fields("NetAmt").Value
1464:           vchData.GridInfo(temprow).HSNCode = tmpRsVch.Fields("HSNCode").Value
1465:
1466:           vchData.GridInfo(temprow).Saleman1 = tmpRsVch.Fields("Saleman1").Value
1467:           vchData.GridInfo(temprow).Saleman2 = tmpRsVch.Fields("Saleman2").Value
1468:           vchData.GridInfo(temprow).Saleman3 = tmpRsVch.Fields("Saleman3").Value
1469:           vchData.GridInfo(temprow).SalemanMode1 = tmpRsVch.Fields("SalemanMode1").Value
1470:           vchData.GridInfo(temprow).SalemanMode2 = tmpRsVch.Fields("SalemanMode2").Value
1471:           vchData.GridInfo(temprow).SalemanMode3 = tmpRsVch.Fields("SalemanMode3").Value
1472:           vchData.GridInfo(temprow).SalemanPer1 = tmpRsVch.Fields("SalemanPer1").Value
1473:           vchData.GridInfo(temprow).SalemanPer2 = tmpRsVch.Fields("SalemanPer2").Value
1474:           vchData.GridInfo(temprow).SalemanPer3 = tmpRsVch.Fields("SalemanPer3").Value
1475:           vchData.GridInfo(temprow).SalemanAmt1 = tmpRsVch.Fields("SalemanAmt1").Value
1476:           vchData.GridInfo(temprow).SalemanAmt2 = tmpRsVch.Fields("SalemanAmt2").Value
1477:           vchData.GridInfo(temprow).SalemanAmt3 = tmpRsVch.Fields("SalemanAmt3").Value

                ' The three special-salesman flags are copied as stored, without null checks.
                vchData.GridInfo(temprow).SpcSalemanApplied1 = tmpRsVch.Fields("SpcSalemanApplied1").Value
                vchData.GridInfo(temprow).SpcSalemanApplied2 = tmpRsVch.Fields("SpcSalemanApplied2").Value
                vchData.GridInfo(temprow).SpcSalemanApplied3 = tmpRsVch.Fields("SpcSalemanApplied3").Value

                ' The multi-currency amounts, currency code and rate are copied unchanged, with no
                ' conversion applied here.
                vchData.GridInfo(temprow).AmtBeforTax_MultiCurr = tmpRsVch.Fields("AmtBeforTax_MultiCurr").Value
                vchData.GridInfo(temprow).IGSTAmt_MultiCurr = tmpRsVch.Fields("IGSTAmt_MultiCurr").Value
                vchData.GridInfo(temprow).CessIGSTAmt_MultiCurr = tmpRsVch.Fields("CessIGSTAmt_MultiCurr").Value
                vchData.GridInfo(temprow).ACessIGSTAmt_MultiCurr = tmpRsVch.Fields("ACessIGSTAmt_MultiCurr").Value
                vchData.GridInfo(temprow).CGSTAmt_MultiCurr = tmpRsVch.Fields("CGSTAmt_MultiCurr").Value
                vchData.GridInfo(temprow).SGSTAmt_MultiCurr = tmpRsVch.Fields("SGSTAmt_MultiCurr").Value
                vchData.GridInfo(temprow).TaxAmt_MultiCurr = tmpRsVch.Fields("TaxAmt_MultiCurr").Value
                vchData.GridInfo(temprow).NetAmt_MultiCurr = tmpRsVch.Fields("NetAmt_MultiCurr").Value
                vchData.GridInfo(temprow).CurrencyCode = tmpRsVch.Fields("CurrencyCode").Value
                vchData.GridInfo(temprow).CurrencyRate = tmpRsVch.Fields("CurrencyRate").Value
9500:           vchData.GridInfo(temprow).DiscountAccount1 = tmpRsVch.Fields("DiscountAccount1").Value
9501:           vchData.GridInfo(temprow).DiscountAccount2 = tmpRsVch.Fields("DiscountAccount2").Value
9502:           vchData.GridInfo(temprow).DiscountAccount3 = tmpRsVch.Fields("DiscountAccount3").Value
9503:           vchData.GridInfo(temprow).DiscountAccount4 = tmpRsVch.Fields("DiscountAccount4").Value
9504:           vchData.GridInfo(temprow).DiscountAccount5 = tmpRsVch.Fields("DiscountAccount5").Value
9505:           vchData.GridInfo(temprow).MarkupAccount1 = tmpRsVch.Fields("MarkupAccount1").Value
9506:           vchData.GridInfo(temprow).MarkupAccount2 = tmpRsVch.Fields("MarkupAccount2").Value
9507:           vchData.GridInfo(temprow).MarkupAccount3 = tmpRsVch.Fields("MarkupAccount3").Value
9508:           vchData.GridInfo(temprow).MarkupAccount4 = tmpRsVch.Fields("MarkupAccount4").Value
9509:           vchData.GridInfo(temprow).MarkupAccount5 = tmpRsVch.Fields("MarkupAccount5").Value
9510:           vchData.GridInfo(temprow).DiscountAmount1 = tmpRsVch.Fields("DiscountAmount1").Value
9511:           vchData.GridInfo(temprow).DiscountAmount2 = tmpRsVch.Fields("DiscountAmount2").Value
9512:           vchData.GridInfo(temprow).DiscountAmount3 = tmpRsVch.Fields("DiscountAmount3").Value
9513:           vchData.GridInfo(temprow).DiscountAmount4 = tmpRsVch.Fields("DiscountAmount4").Value
9514:           vchData.GridInfo(temprow).DiscountAmount5 = tmpRsVch.Fields("DiscountAmount5").Value
9515:           vchData.GridInfo(temprow).MarkupAmount1 = tmpRsVch.Fields("MarkupAmount1").Value
9516:           vchData.GridInfo(temprow).MarkupAmount2 = tmpRsVch.Fields("MarkupAmount2").Value
9517:           vchData.GridInfo(temprow).MarkupAmount3 = tmpRsVch.Fields("MarkupAmount3").Value
9518:           vchData.GridInfo(temprow).MarkupAmount4 = tmpRsVch.Fields("MarkupAmount4").Value
9519:           vchData.GridInfo(temprow).MarkupAmount5 = tmpRsVch.Fields("MarkupAmount5").Value

                'Items Tax Information Binding
9520:           vchData.GridInfo(temprow).ItemOrginalTaxCategory_IGST = tmpRsVch.Fields("ItemOrginalTaxCategory_IGST").Value
9521:           vchData.GridInfo(temprow).ItemOrginalTaxCategory_CGST = tmpRsVch.Fields("ItemOrginalTaxCategory_CGST").Value
9522:           vchData.GridInfo(temprow).ItemOrginalTaxCategory_SGST = tmpRsVch.Fields("ItemOrginalTaxCategory_SGST").Value
9523:           vchData.GridInfo(temprow).AccPostTax_IGST = tmpRsVch.Fields("AccPostTax_IGST").Value
9524:           vchData.GridInfo(temprow).AccPostTax_CGST = tmpRsVch.Fields("AccPostTax_CGST").Value
9525:           vchData.GridInfo(temprow).AccPostTax_SGST = tmpRsVch.Fields("AccPostTax_SGST").Value
                ' This is the item value after bill-sundry adjustment, copied from tran2.
                vchData.GridInfo(temprow).ItemAfterBSundryAdjustment = tmpRsVch.Fields("ItemAfterBSundryAdjustment").Value
9526:           vchData.GridInfo(temprow).ItemCostPriceBSundryAdjustment = tmpRsVch.Fields("ItemCostPriceBSundryAdjustment").Value
9527:           vchData.GridInfo(temprow).ItemMultiPriceLst = tmpRsVch.Fields("ItemMultiPriceLst").Value
9528:           vchData.GridInfo(temprow).MainQtyPlusFreeQty = tmpRsVch.Fields("MainQtyPlusFreeQty").Value
9529:           vchData.GridInfo(temprow).AltQtyPlusFreeQty = tmpRsVch.Fields("AltQtyPlusFreeQty").Value
9530:           vchData.GridInfo(temprow).SubQtyPlusFreeQty = tmpRsVch.Fields("SubQtyPlusFreeQty").Value
                ' Bill quantities and bill free quantities are kept separately from the row's
                ' main, alternate and sub quantities loaded earlier.
                vchData.GridInfo(temprow).BillMainQty = tmpRsVch.Fields("BillMainQty").Value
                vchData.GridInfo(temprow).BillAltQty = tmpRsVch.Fields("BillAltQty").Value
                vchData.GridInfo(temprow).BillSubQty = tmpRsVch.Fields("BillSubQty").Value
                vchData.GridInfo(temprow).BillFreeMU = tmpRsVch.Fields("BillFreeMU").Value
                vchData.GridInfo(temprow).BillFreeAU = tmpRsVch.Fields("BillFreeAU").Value
                vchData.GridInfo(temprow).BillFreeSU = tmpRsVch.Fields("BillFreeSU").Value
                ' The stored column names end in MU, AU and SU, while the grid fields drop that
                ' suffix.
                vchData.GridInfo(temprow).BillMainPlusFree = tmpRsVch.Fields("BillMainPlusFreeMU").Value
                vchData.GridInfo(temprow).BillAltPlusFree = tmpRsVch.Fields("BillAltPlusFreeAU").Value
                vchData.GridInfo(temprow).BillSubPlusFree = tmpRsVch.Fields("BillSubPlusFreeSU").Value
                ' The QC quantities are assigned only when present, so a null keeps the existing
                ' value.
                If IsDBNull(tmpRsVch.Fields("QCMainQty").Value) = False Then vchData.GridInfo(temprow).QCMainQty = tmpRsVch.Fields("QCMainQty").Value
                If IsDBNull(tmpRsVch.Fields("QCAltQty").Value) = False Then vchData.GridInfo(temprow).QCAltQty = tmpRsVch.Fields("QCAltQty").Value
                If IsDBNull(tmpRsVch.Fields("QCSubQty").Value) = False Then vchData.GridInfo(temprow).QCSubQty = tmpRsVch.Fields("QCSubQty").Value
                vchData.GridInfo(temprow).ItemCostPriceBSundryAdjustment = tmpRsVch.Fields("ItemCostPriceBSundryAdjustment").Value
                ' All three notional fields are loaded together when NotionalPer is present. The
                ' calculate-on and amount columns are read without their own null checks.
                If IsDBNull(tmpRsVch.Fields("NotionalPer").Value) = False Then
                    vchData.GridInfo(temprow).NotionalPer = tmpRsVch.Fields("NotionalPer").Value
                    vchData.GridInfo(temprow).NotionalCalculateOn = tmpRsVch.Fields("NotionalCalculateOn").Value
                    vchData.GridInfo(temprow).NotionalAmt = tmpRsVch.Fields("NotionalAmt").Value
                End If
                ' The reference group and its credit days are copied from the stored row.
                vchData.GridInfo(temprow).GrdTag_RefGrp = tmpRsVch.Fields("GrdTag_RefGrp").Value
9532:           vchData.GridInfo(temprow).GrdTag_RefGrpCreditDays = tmpRsVch.Fields("GrdTag_RefGrpCreditDays").Value
                ' The next pass resets temprow from that row's Srno, so this increment does not
                ' decide where the next row is stored.
                temprow = temprow + 1
                tmpRsVch.MoveNext()
            Loop
            ' Only the voucher recordset is closed here. The bin recordset was already closed
            ' inside the loop.
            tmpRsVch.Close()
        Catch ex As Exception
            ' Any exception ends the load at that point and is shown in a message box. GridInfo
            ' keeps whatever rows and fields were filled before the failure.
            MsgBox(Err.Description, , Err.Erl)
        End Try
    End Sub
End Class
