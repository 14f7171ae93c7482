' Rebuilds the consumed-item rows held in vchData.GridInfoConsumed from the temporary tables
' tran2, AddFldInfo and VchBinItem, reading only rows tagged with this form's FormID. One routine
' runs in two modes. It either refreshes the single slot for one tran2 Srno, or clears the array
' to 1000 empty slots and refills it from every tran2 row above 999 in SrNo order. For each tran2
' row it reads the additional-field lines, then the bin lines, and hands each bin entry to the
' serial, MRP, parameter, batch and bundle helpers before copying the row's item, unit, price,
' discount, tax, salesman and currency columns into the slot. InventryVchtype, the txtMode text,
' VchSer.AddFld and ConfInventoryVij decide signs, which helpers run and which fields are set.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "Data Simplification for Non-Processing Grid Record Fetching"
    ''' <summary>
    ''' With rowIndex below 2000, only the tran2 row whose Srno equals rowIndex is loaded, into slot
    ''' rowIndex - 1000 (1004 goes to slot 4), and every other slot keeps its data. With the default
    ''' 2000 or more, the whole array is rebuilt. rowIndex is ByRef and is overwritten with each
    ''' row's Srno, so the caller's variable ends holding the last Srno read, or is unchanged when
    ''' no row matches. A matching Srno below 1000 gives a negative slot index, which raises an
    ''' exception handled by the Catch.
    ''' </summary>
    Private Sub LoadDataFromInsertGrid_Consumed(Optional ByRef rowIndex As Integer = 2000)
        Dim rowCounter As Integer
        ' rs walks the tran2 rows, rs1 holds the AddFldInfo lines and rs2 the VchBinItem lines of
        ' the current tran2 row.
        Dim rs, rs1, rs2, rs3 As ADODB.Recordset
        ' tmpIndex is the GridInfoConsumed slot being filled, and i is the position inside that
        ' slot's current child array; i restarts at 0 for each child array.
        Dim i, tmpIndex As Integer
        ' Filled only when a tran2 row has no stored ItemMaintainStkBalance, and only its
        ' MaintainStk value is used.
        Dim udtItem As GALRAZO.NewMasterService.udtMasterItem

        Try
            ' Creating the recordsets up front means rs1 is never Nothing when its State is tested
            ' at the top of each row, even when VchSer.AddFld is off and no query ever assigns it.
            rs = New ADODB.Recordset : rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rs1 = New ADODB.Recordset : rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rs2 = New ADODB.Recordset : rs2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rs3 = New ADODB.Recordset : rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient

1:          If rowIndex < 2000 Then
                ' Single-row mode: only the tran2 row whose Srno equals the requested index is
                ' fetched.
                rs = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  tran2  where  FormID = '" & FormID & "' and Srno = " & rowIndex, 1)
                ' AddFldInfo is read only when the voucher series has additional fields enabled.
                ' rs1 is closed and re-queried for each row inside the loop, so the per-row query
                ' decides what is actually read.
                If VchSer.AddFld = True Then rs1 = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  AddFldInfo  where  FormID = '" & FormID & "' and GridRowIndex = " & rowIndex, 1)

                ' The grid keeps its consumed rows at Srno 1000 and above, so subtracting 1000
                ' gives the zero-based slot, for example Srno 1000 to slot 0.
                tmpIndex = rowIndex - 1000
            Else
                ' Erase sets the array to Nothing, and ReDim Preserve then creates 1000 default
                ' slots (0 to 999), so the rebuild starts with no data left from an earlier load.
                Erase vchData.GridInfoConsumed : ReDim Preserve vchData.GridInfoConsumed(0 To 999) : Erase vchData.GridInfoConsumed : ReDim Preserve vchData.GridInfoConsumed(0 To 999)
                ' In full-reload mode the slot is the position of the row in the result, not
                ' derived from its Srno.
                tmpIndex = 0

                ' The SrNo ordering makes slot k hold the (k+1)th lowest Srno above 999; with
                ' contiguous rows, Srno 1000 lands in slot 0, 1001 in slot 1, and so on.
                rs = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  tran2 where  FormID = '" & FormID & "' and SrNo > 999  order by SrNo", 1)
                If VchSer.AddFld = True Then rs1 = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  AddFldInfo where  FormID = '" & FormID & "' and SrNo > 999 order by SrNo", 1)
            End If

2:          rowCounter = 1
            ' One pass per tran2 row. Child lines (additional fields, then bins) are collected
            ' first, and the row's own columns are copied afterwards.
            While rs.EOF <> True
                ' Writes back through the ByRef parameter, and the value is also the key for the
                ' AddFldInfo lookup below.
                rowIndex = rs.Fields("Srno").Value

                ' i starts the additional-field array at position 0. State 1 is the ADO open
                ' state, so rs1 is closed only if an earlier query left it open.
                i = 0 : If rs1.State = 1 Then rs1.Close()
                If VchSer.AddFld = True Then
                    ' The lines for this row are matched on GridRowIndex equal to the tran2 Srno.
                    rs1 = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM  AddFldInfo  where  FormID = '" & FormID & "' and GridRowIndex = " & rowIndex, 1)
                    While rs1.EOF <> True
                        ' Because i restarts at 0, the first ReDim Preserve cuts any earlier Info
                        ' array down to one element and later passes grow it again. The array
                        ' therefore ends with exactly one entry per AddFldInfo line. When there
                        ' are no lines, it is left untouched.
                        ReDim Preserve vchData.GridInfoConsumed(tmpIndex).udtAddFieldMultiple.Info(i)
                        vchData.GridInfoConsumed(tmpIndex).udtAddFieldMultiple.Info(i).AddfldNumber1 = rs1.Fields("AddFld1").Value
                        vchData.GridInfoConsumed(tmpIndex).udtAddFieldMultiple.Info(i).AddfldNumber2 = rs1.Fields("AddFld2").Value
                        vchData.GridInfoConsumed(tmpIndex).udtAddFieldMultiple.Info(i).AddfldNumber3 = rs1.Fields("AddFld3").Value
                        vchData.GridInfoConsumed(tmpIndex).udtAddFieldMultiple.Info(i).CopyToResult = rs1.Fields("CopyToResult").Value
                        i = i + 1
                        rs1.MoveNext()
                    End While
                End If

                ' Bin lines are matched by slot position, not by the tran2 Srno. GridSrNo is 1000
                ' + slot + 1, so slot 0 reads GridSrNo 1001 and slot 3 reads 1004.
                rs2 = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  VchBinItem  where  FormID = '" & FormID & "' and GridSrNo = " & 1000 + tmpIndex + 1, 1)
                i = 0

                While rs2.EOF <> True

                    ' The bin entry is allocated before the voucher type is tested. For a type
                    ' found in neither list below, the entry stays at its defaults and no helper
                    ' runs for it.
                    ReDim Preserve vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i)

                    ' For these voucher types the stored quantities and amounts are negated on
                    ' load. For example, v1 = -5 with QtyDecimal 3 is passed as 5 to
                    ' KPCurrencyFormat with 3 decimals. Some type codes appear twice in the test,
                    ' which does not change the result.
                    If InventryVchtype = 9 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).SrNo = rs2.Fields("SrNo").Value
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).GridSrNo = rs2.Fields("GridSrNo").Value
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).MCCode = rs2.Fields("MasterCode1").Value
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Bin = rs2.Fields("MasterCode2").Value
                        ' A NULL TargetBin falls back to the entry's own Bin, which is why Bin
                        ' must be set on the line before.
                        If IsDBNull(rs2.Fields("TargetBin").Value) = False Then vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).TargetBin = rs2.Fields("TargetBin").Value Else vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).TargetBin = vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Bin

                        ' Quantities use the configured decimal places for the main, alternate and
                        ' sub units. Amount, Discount and NetAmt always use 2.
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).MainQty = KPCurrencyFormat(rs2.Fields("v1").Value * -1, ConfInventoryVij.QtyDecimal)
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).AltQty = KPCurrencyFormat(rs2.Fields("v2").Value * -1, ConfInventoryVij.AltQtyDecimal)
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).SubQty = KPCurrencyFormat(rs2.Fields("v3").Value * -1, ConfInventoryVij.SubUnitDecimal)
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Amount = KPCurrencyFormat(rs2.Fields("v4").Value * -1, 2)
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Discount = KPCurrencyFormat(rs2.Fields("v5").Value * -1, 2)
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).NetAmt = KPCurrencyFormat(rs2.Fields("v6").Value * -1, 2)

                        ' The helpers run only after the entry's codes, bins and quantities are
                        ' set. Each receives the slot index, the entry and its Bin, in the fixed
                        ' order serial number, MRP, parameter, batch.
                        GetSerialNumberDetails_Consumed(tmpIndex, vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i), vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Bin)

                        GetMRPWiseDetails_Consumed(tmpIndex, vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i), vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Bin)

                        GetParameterDetails_Consumed(tmpIndex, vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i), vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Bin)

                        GetBatchDetails_Consumed(tmpIndex, vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i), vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Bin)

                        ' The two bundle calls are exclusive: MaintainUID picks the UID variant or
                        ' the plain one, and neither runs when EnableBundle is off.
                        If ConfInventoryVij.EnableBundle = True And ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then GetBundleUIDDetails_Consumed(tmpIndex, vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i), vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Bin)
                        If ConfInventoryVij.EnableBundle = True And ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then GetBundleDetails_Consumed(tmpIndex, vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i), vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Bin)

                    ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Then
                        ' For these voucher types the same columns are copied with their stored
                        ' sign, so v1 = 5 gives MainQty 5. The lookup and helper sequence is
                        ' otherwise identical to the branch above.
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).SrNo = rs2.Fields("SrNo").Value
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).GridSrNo = rs2.Fields("GridSrNo").Value
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).MCCode = rs2.Fields("MasterCode1").Value
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Bin = rs2.Fields("MasterCode2").Value

                        If IsDBNull(rs2.Fields("TargetBin").Value) = False Then vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).TargetBin = rs2.Fields("TargetBin").Value Else vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).TargetBin = vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Bin

                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).MainQty = KPCurrencyFormat(rs2.Fields("v1").Value, ConfInventoryVij.QtyDecimal)
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).AltQty = KPCurrencyFormat(rs2.Fields("v2").Value, ConfInventoryVij.AltQtyDecimal)
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).SubQty = KPCurrencyFormat(rs2.Fields("v3").Value, ConfInventoryVij.SubUnitDecimal)
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Amount = KPCurrencyFormat(rs2.Fields("v4").Value, 2)
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Discount = KPCurrencyFormat(rs2.Fields("v5").Value, 2)
                        vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).NetAmt = KPCurrencyFormat(rs2.Fields("v6").Value, 2)

                        ' The helper order matches the first branch, so any change to one branch's
                        ' sequence should be mirrored here.
                        GetSerialNumberDetails_Consumed(tmpIndex, vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i), vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Bin)
                        GetMRPWiseDetails_Consumed(tmpIndex, vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i), vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Bin)
                        GetParameterDetails_Consumed(tmpIndex, vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i), vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Bin)
                        GetBatchDetails_Consumed(tmpIndex, vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i), vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Bin)

                        If ConfInventoryVij.EnableBundle = True And ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then GetBundleUIDDetails_Consumed(tmpIndex, vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i), vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Bin)
                        If ConfInventoryVij.EnableBundle = True And ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then GetBundleDetails_Consumed(tmpIndex, vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i), vchData.GridInfoConsumed(tmpIndex).udtVchItemMCBinRef(i).Bin)

                    End If

                    ' i advances for every bin line, including those whose type matched neither
                    ' branch.
                    i = i + 1
                    rs2.MoveNext()
                End While
                ' rs2 is closed before the next row reuses it. The slot's SrNo is then set one
                ' higher than the tran2 Srno, matching the GridSrNo used for the bin lookup when
                ' rows are contiguous.
                If rs2.State = 1 Then rs2.Close()

3:              vchData.GridInfoConsumed(tmpIndex).SrNo = rs.Fields("SrNo").Value + 1

                ' These four columns are copied only when not NULL. A NULL leaves the slot's
                ' earlier value, which after a full reload is the default and in single-row mode
                ' is whatever the slot held before.
                If IsDBNull(rs.Fields("TranType").Value) = False Then vchData.GridInfoConsumed(tmpIndex).TranType = rs.Fields("TranType").Value
                If IsDBNull(rs.Fields("SeriesCode").Value) = False Then vchData.GridInfoConsumed(tmpIndex).SeriesCode = rs.Fields("SeriesCode").Value
                If IsDBNull(rs.Fields("ItemCode").Value) = False Then vchData.GridInfoConsumed(tmpIndex).ItemCode = rs.Fields("ItemCode").Value
                If IsDBNull(rs.Fields("TrackID").Value) = False Then vchData.GridInfoConsumed(tmpIndex).TrackID = rs.Fields("TrackID").Value

                ' When the row has no stored flag, the item master is queried with the row's item
                ' code, the voucher's party, type and date, and the row's price list. Only
                ' MaintainStk is kept from the result, at the cost of one extra lookup per such
                ' row.
                If IsDBNull(rs.Fields("ItemMaintainStkBalance").Value) = True Then
                    udtItem = GALRAZO.NewMasterService.LoadItemInfo_Vch(rs.Fields("ItemCode").Value, "", True, vchData.Party, vchData.VchType, vchData.VchDate, rs.Fields("ItemMultiPriceLst").Value, False, 0, False, False, 201, "", "", "", 1) : vchData.GridInfoConsumed(tmpIndex).ItemMaintainStkBalance = udtItem.MaintainStk
                Else
                    vchData.GridInfoConsumed(tmpIndex).ItemMaintainStkBalance = rs.Fields("ItemMaintainStkBalance").Value
                End If

1214:           vchData.GridInfoConsumed(tmpIndex).VchType = vchData.VchType

1215:           vchData.GridInfoConsumed(tmpIndex).VchDate = rs.Fields("VchDate").Value : vchData.GridInfoConsumed(tmpIndex).VchDualDate = rs.Fields("VchDualDate").Value

1216:           vchData.GridInfoConsumed(tmpIndex).VchCode = vchData.VchCode

1217:           vchData.GridInfoConsumed(tmpIndex).Vchno = rs.Fields("Vchno").Value

                ' RecType is set only for these four mode and type pairs: IGN for Against Challan
                ' with type 9 or Challan Reversal with type 4 or 39, and IGI for Against Challan
                ' with type 2 or Challan Reversal with type 11. In every other case the slot's
                ' RecType is left as it was.
                If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = 9 Then vchData.GridInfoConsumed(tmpIndex).RecType = RecType.IGN
                If txtMode.TextBox1.Text = "Challan Reversal" And (InventryVchtype = 4 Or InventryVchtype = 39) Then vchData.GridInfoConsumed(tmpIndex).RecType = RecType.IGN
                If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = 2 Then vchData.GridInfoConsumed(tmpIndex).RecType = RecType.IGI
                If txtMode.TextBox1.Text = "Challan Reversal" And InventryVchtype = 11 Then vchData.GridInfoConsumed(tmpIndex).RecType = RecType.IGI

                ' From here, most columns are copied without an IsDBNull check. A NULL that cannot
                ' convert to the member's type raises an exception, and the Catch ends the load
                ' with the remaining rows unread.
                vchData.GridInfoConsumed(tmpIndex).MainUnit = rs.Fields("MainUnit").Value : vchData.GridInfoConsumed(tmpIndex).AltUnit = rs.Fields("AltUnit").Value : vchData.GridInfoConsumed(tmpIndex).SubUnit = rs.Fields("SubUnit").Value

                vchData.GridInfoConsumed(tmpIndex).AccPostName = rs.Fields("AccPostName").Value
                ' Whether or not UnitSelection is NULL, RatePerUnit receives ListPriceAllUnit.
                If IsDBNull(rs.Fields("UnitSelection").Value) = False Then vchData.GridInfoConsumed(tmpIndex).RatePerUnit = rs.Fields("ListPriceAllUnit").Value Else vchData.GridInfoConsumed(tmpIndex).RatePerUnit = rs.Fields("ListPriceAllUnit").Value

                vchData.GridInfoConsumed(tmpIndex).PerUnitSelection = rs.Fields("PerUnitSelection").Value
                ' A NULL FreeUnit falls back to the row's GrdTag_Unit, which is itself copied on
                ' the next statement.
                If IsDBNull(rs.Fields("FreeUnit").Value) = False Then vchData.GridInfoConsumed(tmpIndex).FreeUnit = rs.Fields("FreeUnit").Value Else vchData.GridInfoConsumed(tmpIndex).FreeUnit = rs.Fields("GrdTag_Unit").Value

                vchData.GridInfoConsumed(tmpIndex).GrdTag_Unit = rs.Fields("GrdTag_Unit").Value
                vchData.GridInfoConsumed(tmpIndex).ItemCostPriceBSundryAdjustment = rs.Fields("ItemCostPriceBSundryAdjustment").Value
                ' ItemAlias is always copied, while ItemAliasName is set only when an alias was
                ' recorded as selected.
                vchData.GridInfoConsumed(tmpIndex).ItemAlias = rs.Fields("ItemAlias").Value : If IsDBNull(rs.Fields("AliasSelected").Value) = False Then vchData.GridInfoConsumed(tmpIndex).ItemAliasName = rs.Fields("AliasSelected").Value
                vchData.GridInfoConsumed(tmpIndex).ItemPriceCategory = rs.Fields("ItemPriceCategory").Value

1223:           vchData.GridInfoConsumed(tmpIndex).ItemDisStrature = rs.Fields("ItemDisStrature").Value
1224:           vchData.GridInfoConsumed(tmpIndex).ItemMarkStrature = rs.Fields("ItemMarkStrature").Value

1256:           vchData.GridInfoConsumed(tmpIndex).AddFld1 = rs.Fields("AddFld1").Value
1257:           vchData.GridInfoConsumed(tmpIndex).AddFld2 = rs.Fields("AddFld2").Value
1258:           vchData.GridInfoConsumed(tmpIndex).AddFld3 = rs.Fields("AddFld3").Value

1261:           vchData.GridInfoConsumed(tmpIndex).ItemMRP = rs.Fields("ItemMRP").Value
1266:           vchData.GridInfoConsumed(tmpIndex).MainQty = rs.Fields("MainQty").Value
1267:
1270:           vchData.GridInfoConsumed(tmpIndex).FreeMU = rs.Fields("FreeMU").Value
1271:           vchData.GridInfoConsumed(tmpIndex).ListPriceMU = rs.Fields("ListPriceMU").Value
1272:
1273:           vchData.GridInfoConsumed(tmpIndex).ConFAU = rs.Fields("ConFAU").Value
1274:
1275:
1276:           vchData.GridInfoConsumed(tmpIndex).ConFTypeAU = rs.Fields("ConFTypeAU").Value

1286:           vchData.GridInfoConsumed(tmpIndex).AltQty = rs.Fields("AltQty").Value
1288:           vchData.GridInfoConsumed(tmpIndex).FreeAU = rs.Fields("FreeAU").Value
1289:           vchData.GridInfoConsumed(tmpIndex).ListPriceAU = rs.Fields("ListPriceAU").Value
1290:
1291:
1292:           vchData.GridInfoConsumed(tmpIndex).ConFSU = rs.Fields("ConFSU").Value
                ' The conversion type for the sub unit, read alongside ConFSU in the same way as
                ' the alternate-unit pair.
                vchData.GridInfoConsumed(tmpIndex).ConFTypeSU = rs.Fields("ConFTypeSU").Value
1302:
1303:           vchData.GridInfoConsumed(tmpIndex).SubQty = rs.Fields("SubQty").Value
1305:           vchData.GridInfoConsumed(tmpIndex).FreeSU = rs.Fields("FreeSU").Value
1306:           vchData.GridInfoConsumed(tmpIndex).ListPriceSU = rs.Fields("ListPriceSU").Value
1307:
1308:           vchData.GridInfoConsumed(tmpIndex).ListPriceAllUnit = rs.Fields("ListPriceAllUnit").Value
1310:
1311:           vchData.GridInfoConsumed(tmpIndex).BCN = rs.Fields("BCN").Value

1312:           vchData.GridInfoConsumed(tmpIndex).Para1 = rs.Fields("Para1").Value
1313:           vchData.GridInfoConsumed(tmpIndex).Para2 = rs.Fields("Para2").Value
1314:           vchData.GridInfoConsumed(tmpIndex).Para3 = rs.Fields("Para3").Value
1315:           vchData.GridInfoConsumed(tmpIndex).Para4 = rs.Fields("Para4").Value
1316:           vchData.GridInfoConsumed(tmpIndex).Para5 = rs.Fields("Para5").Value
1317:
1318:           If txtMatCent.Visible = True Then vchData.GridInfoConsumed(tmpIndex).MatCentCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0) Else vchData.GridInfoConsumed(tmpIndex).MatCentCode = rs.Fields("MatCentCode").Value

                ' FreeQty is taken as stored, separately from the per-unit FreeMU, FreeAU and
                ' FreeSU values.
                vchData.GridInfoConsumed(tmpIndex).FreeQty = rs.Fields("FreeQty").Value
1334:
1335:           vchData.GridInfoConsumed(tmpIndex).Desc1 = rs.Fields("Desc1").Value
1336:           vchData.GridInfoConsumed(tmpIndex).Desc2 = rs.Fields("Desc2").Value
1337:           vchData.GridInfoConsumed(tmpIndex).Desc3 = rs.Fields("Desc3").Value
1338:
1339:
1345:
1346:           vchData.GridInfoConsumed(tmpIndex).Desc4 = rs.Fields("Desc4").Value
1347:           vchData.GridInfoConsumed(tmpIndex).Desc5 = rs.Fields("Desc5").Value
1348:           vchData.GridInfoConsumed(tmpIndex).Desc6 = rs.Fields("Desc6").Value
1349:           vchData.GridInfoConsumed(tmpIndex).Desc7 = rs.Fields("Desc7").Value
1350:           vchData.GridInfoConsumed(tmpIndex).Desc8 = rs.Fields("Desc8").Value
1351:           vchData.GridInfoConsumed(tmpIndex).Desc9 = rs.Fields("Desc9").Value
1352:           vchData.GridInfoConsumed(tmpIndex).Desc10 = rs.Fields("Desc10").Value
1353:
1354:
1355:           vchData.GridInfoConsumed(tmpIndex).Desc11 = rs.Fields("Desc11").Value
1356:           vchData.GridInfoConsumed(tmpIndex).Desc12 = rs.Fields("Desc12").Value
1357:           vchData.GridInfoConsumed(tmpIndex).Desc13 = rs.Fields("Desc13").Value
1358:           vchData.GridInfoConsumed(tmpIndex).Desc14 = rs.Fields("Desc14").Value
1359:           vchData.GridInfoConsumed(tmpIndex).Desc15 = rs.Fields("Desc15").Value
1360:           vchData.GridInfoConsumed(tmpIndex).Desc16 = rs.Fields("Desc16").Value
1361:           vchData.GridInfoConsumed(tmpIndex).Desc17 = rs.Fields("Desc17").Value
1362:           vchData.GridInfoConsumed(tmpIndex).Desc18 = rs.Fields("Desc18").Value
1363:           vchData.GridInfoConsumed(tmpIndex).Desc19 = rs.Fields("Desc19").Value
1364:           vchData.GridInfoConsumed(tmpIndex).Desc20 = rs.Fields("Desc20").Value
1365:
1366:
1367:
1368:           vchData.GridInfoConsumed(tmpIndex).NetAmt = rs.Fields("NetAmt").Value
1369:           vchData.GridInfoConsumed(tmpIndex).Amount = rs.Fields("Amount").Value
1370:           vchData.GridInfoConsumed(tmpIndex).IGSTPer = rs.Fields("IGSTPer").Value
1371:           vchData.GridInfoConsumed(tmpIndex).CGSTPer = rs.Fields("CGSTPer").Value
1372:           vchData.GridInfoConsumed(tmpIndex).SGSTPer = rs.Fields("SGSTPer").Value
1373:
1374:           vchData.GridInfoConsumed(tmpIndex).IGSTAmt = rs.Fields("IGSTAmt").Value
1375:           vchData.GridInfoConsumed(tmpIndex).CGSTAmt = rs.Fields("CGSTAmt").Value
1376:           vchData.GridInfoConsumed(tmpIndex).SGSTAmt = rs.Fields("SGSTAmt").Value
1377:
1378:
1379:           vchData.GridInfoConsumed(tmpIndex).ListPriceMU = rs.Fields("ListPriceMU").Value
1380:           vchData.GridInfoConsumed(tmpIndex).Discount1 = rs.Fields("Discount1").Value
1381:           vchData.GridInfoConsumed(tmpIndex).DisAmt1 = rs.Fields("DisAmt1").Value
1382:           vchData.GridInfoConsumed(tmpIndex).Discount2 = rs.Fields("Discount2").Value
1383:           vchData.GridInfoConsumed(tmpIndex).DisAmt2 = rs.Fields("DisAmt2").Value
1384:           vchData.GridInfoConsumed(tmpIndex).Discount3 = rs.Fields("Discount3").Value
1385:           vchData.GridInfoConsumed(tmpIndex).DisAmt3 = rs.Fields("DisAmt3").Value
1386:           vchData.GridInfoConsumed(tmpIndex).Discount4 = rs.Fields("Discount4").Value
1387:           vchData.GridInfoConsumed(tmpIndex).DisAmt4 = rs.Fields("DisAmt4").Value
1388:           If IsDBNull(rs.Fields("Discount5").Value) = False Then vchData.GridInfoConsumed(tmpIndex).Discount5 = rs.Fields("Discount5").Value
1389:           vchData.GridInfoConsumed(tmpIndex).DisAmt5 = rs.Fields("DisAmt5").Value
1390:           vchData.GridInfoConsumed(tmpIndex).TotalDiscount = rs.Fields("TotalDiscount").Value
1391:           vchData.GridInfoConsumed(tmpIndex).AfterDiscount = rs.Fields("AfterDiscount").Value
1392:
1393:
1394:
1395:
1396:
1397:
1398:
1399:           vchData.GridInfoConsumed(tmpIndex).Markup1 = rs.Fields("Markup1").Value
1400:           vchData.GridInfoConsumed(tmpIndex).Markamt1 = rs.Fields("Markamt1").Value
1410:
1411:           vchData.GridInfoConsumed(tmpIndex).TotalMarkup = rs.Fields("TotalMarkup").Value
1412:
1413:           vchData.GridInfoConsumed(tmpIndex).NetPriceAllUnit = rs.Fields("NetPriceAllUnit").Value
1415:
1416:           vchData.GridInfoConsumed(tmpIndex).NetPriceMU = rs.Fields("NetPriceMU").Value
1417:           vchData.GridInfoConsumed(tmpIndex).NetPriceAU = rs.Fields("NetPriceAU").Value
1418:           vchData.GridInfoConsumed(tmpIndex).NetPriceSU = rs.Fields("NetPriceSU").Value
1419:
1420:           vchData.GridInfoConsumed(tmpIndex).AmtBeforeTax = rs.Fields("AmtBeforeTax").Value
1421:
1422:
1424:           vchData.GridInfoConsumed(tmpIndex).GSTIGST = rs.Fields("GSTIGST").Value
1425:           vchData.GridInfoConsumed(tmpIndex).GSTIGST_AMT = rs.Fields("GSTIGST_AMT").Value
1426:
1427:           vchData.GridInfoConsumed(tmpIndex).CessIGSTPer = rs.Fields("CessIGSTPer").Value
1428:           vchData.GridInfoConsumed(tmpIndex).CessIGSTAmt = rs.Fields("CessIGSTAmt").Value
1429:
1430:           vchData.GridInfoConsumed(tmpIndex).ACessIGSTPer = rs.Fields("ACessIGSTPer").Value
1431:           vchData.GridInfoConsumed(tmpIndex).ACessIGSTAmt = rs.Fields("ACessIGSTAmt").Value
1432:
1433:           vchData.GridInfoConsumed(tmpIndex).GSTCGST = rs.Fields("GSTCGST").Value
1434:           vchData.GridInfoConsumed(tmpIndex).GSTCGST_AMT = rs.Fields("GSTCGST_AMT").Value
1435:
1436:
1437:           vchData.GridInfoConsumed(tmpIndex).GSTSGST = rs.Fields("GSTSGST").Value
1438:           vchData.GridInfoConsumed(tmpIndex).GSTSGST_AMT = rs.Fields("GSTSGST_AMT").Value
1439:
1440:
1441:           vchData.GridInfoConsumed(tmpIndex).TaxType = rs.Fields("TaxType").Value
1442:
1443:
1458:
1460:           vchData.GridInfoConsumed(tmpIndex).TaxAmt = rs.Fields("TaxAmt").Value
1461:
1462:
1463:           vchData.GridInfoConsumed(tmpIndex).NetAmt = rs.Fields("NetAmt").Value
1464:           vchData.GridInfoConsumed(tmpIndex).HSNCode = rs.Fields("HSNCode").Value
1465:
1466:           vchData.GridInfoConsumed(tmpIndex).Saleman1 = rs.Fields("Saleman1").Value
1467:           vchData.GridInfoConsumed(tmpIndex).Saleman2 = rs.Fields("Saleman2").Value
1468:           vchData.GridInfoConsumed(tmpIndex).Saleman3 = rs.Fields("Saleman3").Value

1469:           vchData.GridInfoConsumed(tmpIndex).SalemanMode1 = rs.Fields("SalemanMode1").Value
1470:           vchData.GridInfoConsumed(tmpIndex).SalemanMode2 = rs.Fields("SalemanMode2").Value
1471:           vchData.GridInfoConsumed(tmpIndex).SalemanMode3 = rs.Fields("SalemanMode3").Value
1472:           vchData.GridInfoConsumed(tmpIndex).SalemanPer1 = rs.Fields("SalemanPer1").Value
1473:           vchData.GridInfoConsumed(tmpIndex).SalemanPer2 = rs.Fields("SalemanPer2").Value
1474:           vchData.GridInfoConsumed(tmpIndex).SalemanPer3 = rs.Fields("SalemanPer3").Value

1475:           vchData.GridInfoConsumed(tmpIndex).SalemanAmt1 = rs.Fields("SalemanAmt1").Value
1476:           vchData.GridInfoConsumed(tmpIndex).SalemanAmt2 = rs.Fields("SalemanAmt2").Value
1477:           vchData.GridInfoConsumed(tmpIndex).SalemanAmt3 = rs.Fields("SalemanAmt3").Value

                ' The three special-salesman flags follow the three salesman code, mode,
                ' percentage and amount sets copied just above.
                vchData.GridInfoConsumed(tmpIndex).SpcSalemanApplied1 = rs.Fields("SpcSalemanApplied1").Value : vchData.GridInfoConsumed(tmpIndex).SpcSalemanApplied2 = rs.Fields("SpcSalemanApplied2").Value : vchData.GridInfoConsumed(tmpIndex).SpcSalemanApplied3 = rs.Fields("SpcSalemanApplied3").Value

                ' The multi-currency amounts are copied as saved, with CurrencyCode and
                ' CurrencyRate stored next to them. Nothing here recomputes one set of amounts
                ' from the other.
                vchData.GridInfoConsumed(tmpIndex).AmtBeforTax_MultiCurr = rs.Fields("AmtBeforTax_MultiCurr").Value
                vchData.GridInfoConsumed(tmpIndex).IGSTAmt_MultiCurr = rs.Fields("IGSTAmt_MultiCurr").Value
                vchData.GridInfoConsumed(tmpIndex).CessIGSTAmt_MultiCurr = rs.Fields("CessIGSTAmt_MultiCurr").Value
                vchData.GridInfoConsumed(tmpIndex).ACessIGSTAmt_MultiCurr = rs.Fields("ACessIGSTAmt_MultiCurr").Value
                vchData.GridInfoConsumed(tmpIndex).CGSTAmt_MultiCurr = rs.Fields("CGSTAmt_MultiCurr").Value
                vchData.GridInfoConsumed(tmpIndex).SGSTAmt_MultiCurr = rs.Fields("SGSTAmt_MultiCurr").Value
                vchData.GridInfoConsumed(tmpIndex).TaxAmt_MultiCurr = rs.Fields("TaxAmt_MultiCurr").Value
                vchData.GridInfoConsumed(tmpIndex).NetAmt_MultiCurr = rs.Fields("NetAmt_MultiCurr").Value
                vchData.GridInfoConsumed(tmpIndex).CurrencyCode = rs.Fields("CurrencyCode").Value
                vchData.GridInfoConsumed(tmpIndex).CurrencyRate = rs.Fields("CurrencyRate").Value

9500:           vchData.GridInfoConsumed(tmpIndex).DiscountAccount1 = rs.Fields("DiscountAccount1").Value
9501:           vchData.GridInfoConsumed(tmpIndex).DiscountAccount2 = rs.Fields("DiscountAccount2").Value
9502:           vchData.GridInfoConsumed(tmpIndex).DiscountAccount3 = rs.Fields("DiscountAccount3").Value
9503:           vchData.GridInfoConsumed(tmpIndex).DiscountAccount4 = rs.Fields("DiscountAccount4").Value
9504:           vchData.GridInfoConsumed(tmpIndex).DiscountAccount5 = rs.Fields("DiscountAccount5").Value
9505:           vchData.GridInfoConsumed(tmpIndex).MarkupAccount1 = rs.Fields("MarkupAccount1").Value
9506:           vchData.GridInfoConsumed(tmpIndex).MarkupAccount2 = rs.Fields("MarkupAccount2").Value
9507:           vchData.GridInfoConsumed(tmpIndex).MarkupAccount3 = rs.Fields("MarkupAccount3").Value
9508:           vchData.GridInfoConsumed(tmpIndex).MarkupAccount4 = rs.Fields("MarkupAccount4").Value
9509:           vchData.GridInfoConsumed(tmpIndex).MarkupAccount5 = rs.Fields("MarkupAccount5").Value
9510:           vchData.GridInfoConsumed(tmpIndex).DiscountAmount1 = rs.Fields("DiscountAmount1").Value
9511:           vchData.GridInfoConsumed(tmpIndex).DiscountAmount2 = rs.Fields("DiscountAmount2").Value
9512:           vchData.GridInfoConsumed(tmpIndex).DiscountAmount3 = rs.Fields("DiscountAmount3").Value
9513:           vchData.GridInfoConsumed(tmpIndex).DiscountAmount4 = rs.Fields("DiscountAmount4").Value
9514:           vchData.GridInfoConsumed(tmpIndex).DiscountAmount5 = rs.Fields("DiscountAmount5").Value
9515:           vchData.GridInfoConsumed(tmpIndex).MarkupAmount1 = rs.Fields("MarkupAmount1").Value
9516:           vchData.GridInfoConsumed(tmpIndex).MarkupAmount2 = rs.Fields("MarkupAmount2").Value
9517:           vchData.GridInfoConsumed(tmpIndex).MarkupAmount3 = rs.Fields("MarkupAmount3").Value
9518:           vchData.GridInfoConsumed(tmpIndex).MarkupAmount4 = rs.Fields("MarkupAmount4").Value
9519:           vchData.GridInfoConsumed(tmpIndex).MarkupAmount5 = rs.Fields("MarkupAmount5").Value
9520:           vchData.GridInfoConsumed(tmpIndex).ItemOrginalTaxCategory_IGST = rs.Fields("ItemOrginalTaxCategory_IGST").Value
9521:           vchData.GridInfoConsumed(tmpIndex).ItemOrginalTaxCategory_CGST = rs.Fields("ItemOrginalTaxCategory_CGST").Value
9522:           vchData.GridInfoConsumed(tmpIndex).ItemOrginalTaxCategory_SGST = rs.Fields("ItemOrginalTaxCategory_SGST").Value
9523:           vchData.GridInfoConsumed(tmpIndex).AccPostTax_IGST = rs.Fields("AccPostTax_IGST").Value
9524:           vchData.GridInfoConsumed(tmpIndex).AccPostTax_CGST = rs.Fields("AccPostTax_CGST").Value
9525:           vchData.GridInfoConsumed(tmpIndex).AccPostTax_SGST = rs.Fields("AccPostTax_SGST").Value

                ' The after-adjustment item value is read directly from the row and not derived
                ' from the amounts copied earlier.
                vchData.GridInfoConsumed(tmpIndex).ItemAfterBSundryAdjustment = rs.Fields("ItemAfterBSundryAdjustment").Value

9526:           vchData.GridInfoConsumed(tmpIndex).ItemCostPriceBSundryAdjustment = rs.Fields("ItemCostPriceBSundryAdjustment").Value
9527:           vchData.GridInfoConsumed(tmpIndex).ItemMultiPriceLst = rs.Fields("ItemMultiPriceLst").Value
9528:           vchData.GridInfoConsumed(tmpIndex).MainQtyPlusFreeQty = rs.Fields("MainQtyPlusFreeQty").Value
9529:           vchData.GridInfoConsumed(tmpIndex).AltQtyPlusFreeQty = rs.Fields("AltQtyPlusFreeQty").Value
9530:           vchData.GridInfoConsumed(tmpIndex).SubQtyPlusFreeQty = rs.Fields("SubQtyPlusFreeQty").Value

                ' The billed quantities are kept apart from MainQty, AltQty and SubQty, so both
                ' the bill figures and the stock figures survive the reload.
                vchData.GridInfoConsumed(tmpIndex).BillMainQty = rs.Fields("BillMainQty").Value
                vchData.GridInfoConsumed(tmpIndex).BillAltQty = rs.Fields("BillAltQty").Value
                vchData.GridInfoConsumed(tmpIndex).BillSubQty = rs.Fields("BillSubQty").Value

                vchData.GridInfoConsumed(tmpIndex).BillFreeMU = rs.Fields("BillFreeMU").Value
                vchData.GridInfoConsumed(tmpIndex).BillFreeAU = rs.Fields("BillFreeAU").Value
                vchData.GridInfoConsumed(tmpIndex).BillFreeSU = rs.Fields("BillFreeSU").Value

                ' The column names end in MU, AU and SU, but the members do not
                ' (BillMainPlusFreeMU goes to BillMainPlusFree). Renaming either side must keep
                ' this mapping.
                vchData.GridInfoConsumed(tmpIndex).BillMainPlusFree = rs.Fields("BillMainPlusFreeMU").Value
                vchData.GridInfoConsumed(tmpIndex).BillAltPlusFree = rs.Fields("BillAltPlusFreeAU").Value
                vchData.GridInfoConsumed(tmpIndex).BillSubPlusFree = rs.Fields("BillSubPlusFreeSU").Value

                ' The QC quantities for the three units are copied as saved.
                vchData.GridInfoConsumed(tmpIndex).QCMainQty = rs.Fields("QCMainQty").Value
                vchData.GridInfoConsumed(tmpIndex).QCAltQty = rs.Fields("QCAltQty").Value
                vchData.GridInfoConsumed(tmpIndex).QCSubQty = rs.Fields("QCSubQty").Value

                vchData.GridInfoConsumed(tmpIndex).ItemCostPriceBSundryAdjustment = rs.Fields("ItemCostPriceBSundryAdjustment").Value

                ' NotionalPer gates all three notional fields. When it is NULL,
                ' NotionalCalculateOn and NotionalAmt are not read even if they hold values, and
                ' the slot keeps its earlier ones.
                If IsDBNull(rs.Fields("NotionalPer").Value) = False Then
                    vchData.GridInfoConsumed(tmpIndex).NotionalPer = rs.Fields("NotionalPer").Value
                    vchData.GridInfoConsumed(tmpIndex).NotionalCalculateOn = rs.Fields("NotionalCalculateOn").Value
                    vchData.GridInfoConsumed(tmpIndex).NotionalAmt = rs.Fields("NotionalAmt").Value
                End If

                ' GrdTag_RefGrp is copied together with its credit days, which follow directly
                ' after.
                vchData.GridInfoConsumed(tmpIndex).GrdTag_RefGrp = rs.Fields("GrdTag_RefGrp").Value

9532:           vchData.GridInfoConsumed(tmpIndex).GrdTag_RefGrpCreditDays = rs.Fields("GrdTag_RefGrpCreditDays").Value

                ' The array was sized to 1000 slots in full-reload mode, so a 1001st tran2 row
                ' indexes past its end. The resulting exception stops the load in the Catch.
                tmpIndex = tmpIndex + 1

                ' The next tran2 row is processed with i and rs1 reset at the top of the loop.
                rs.MoveNext()
            End While

            ' Closing here covers the normal path; the Finally repeats the check for paths that
            ' exit early.
            rs.Close()

        Catch ex As Exception
            ' Err.Description carries the exception message, and Err.Erl is passed as the message
            ' box title. Slots filled before the failure keep their data.
            MsgBox(Err.Description, , Err.Erl)
        Finally
            ' Each recordset is closed only if it exists and is still open, so a failure before or
            ' after the normal close does not raise a second error here.
            If rs2 IsNot Nothing AndAlso rs2.State = 1 Then rs2.Close()
            If rs IsNot Nothing AndAlso rs.State = 1 Then rs.Close()
        End Try
    End Sub
#End Region
End Class
