' Rebuilds the in-memory voucher grid, vchData.GridInfo, from temporary tables keyed by FormID,
' either for a single grid row or for every row below 1000. For each tran2 row it first collects
' the row's child records: additional-field settings from AddFldInfo, packing-list entries from
' Tran2Pack and material-centre and bin entries from VchBinItem. It then copies the row's own
' item, unit, quantity, description, discount and markup columns into the same GridInfo slot.
' tran2 numbers rows from 0 by Srno, while the child tables refer to the grid row counting from 1,
' so child lookups use Srno + 1. InventryVchtype decides whether the bin quantities and amounts
' are sign-flipped or kept as stored.
Imports ADODB
Imports GALRAZO.NewMasterService
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.InventryVchService
Imports GALRAZO
Imports System.Math


Partial Public Class frmVchPackingList2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads tran2 rows for this form into vchData.GridInfo, using each row's Srno as the slot
    ''' index. The default of 1000 means a full reload, and any value below 1000 reloads only that
    ''' row. rowIndex is ByRef and is overwritten with each row's Srno inside the loop. The caller's
    ''' variable therefore ends up holding the Srno of the last row read, or is left unchanged if no
    ''' row is found.
    ''' </summary>
    Private Sub CvsetLoadDataFromInsertGrid(Optional ByRef rowIndex As Integer = 1000)
        Dim RTran2 As New ADODB.Recordset
        RTran2.CursorLocation = CursorLocationEnum.adUseClient
        Try
        ' The GridInfo slot being filled; it follows each tran2 row's Srno.
        Dim vchSrNo As Integer

        Dim RAddFldInfo As New ADODB.Recordset
        RAddFldInfo.CursorLocation = CursorLocationEnum.adUseClient
        Dim RVchBinDet As New ADODB.Recordset
        RVchBinDet.CursorLocation = CursorLocationEnum.adUseClient
        Dim rsVchItemParDetails As New ADODB.Recordset
        rsVchItemParDetails.CursorLocation = CursorLocationEnum.adUseClient
        If rowIndex < 1000 Then
            ' Single-row path: fetches only the tran2 row whose Srno equals rowIndex. FormID is
            ' embedded as a SQL string literal, so each single quote in it is doubled first; for
            ' example, A'B becomes A''B.
            RTran2 = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and  Srno = " & rowIndex, 1)
            ' The loop queries AddFldInfo again for each row, so the records it reads come from
            ' that later query.
            RAddFldInfo = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridRowIndex = " & rowIndex, 1)


            vchSrNo = rowIndex
        Else
            ' Full reload: clears GridInfo and recreates it with indices 0 to 999. Every slot
            ' starts at default values, and any tran2 SrNo below 1000 fits without further
            ' resizing.
            vchData.GridInfo = Nothing
            ReDim Preserve vchData.GridInfo(999)
            ' GridInfoWorkOrder gets the same fresh 0 to 999 array; this method does not fill it.
            vchData.GridInfoWorkOrder = Nothing
            ReDim Preserve vchData.GridInfoWorkOrder(999)
            vchSrNo = 0
            ' Only SrNo < 1000 is read, matching the bounds just allocated, and ordering by SrNo
            ' fills the slots in grid order.
            RTran2 = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and  SrNo < 1000 order by SrNo", 1)

        End If
        Dim x As Integer = 1
        ' Each tran2 row fills one GridInfo slot: first its add-field, pack-list and bin children,
        ' then its own columns.
        While Not RTran2.EOF
            ' The slot index comes from the stored Srno, not a running counter. On a full reload,
            ' any gap in Srno leaves the skipped slot at its default values.
            rowIndex = RTran2.Fields("Srno").Value
            vchSrNo = rowIndex
            Dim AddFldIndex As Integer = 0
            If RAddFldInfo.State = 1 Then RAddFldInfo.Close()
            ' Each row gets its own AddFldInfo query on GridRowIndex = Srno (counting from 0). The
            ' previous recordset is closed first if it is open (State 1).
            RAddFldInfo = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridRowIndex = " & rowIndex, 1)
            While Not RAddFldInfo.EOF
                ' Info grows by one element per AddFldInfo record, so three records give Info(0)
                ' to Info(2); with no records, Info is not touched.
                ReDim Preserve vchData.GridInfo(vchSrNo).udtAddFieldMultiple.Info(AddFldIndex)
                'Use Add Filed Number to Identify The Add Fiels insted of Add Field Name
                vchData.GridInfo(vchSrNo).udtAddFieldMultiple.Info(AddFldIndex).AddfldNumber1 = RAddFldInfo.Fields("AddFld1").Value
                vchData.GridInfo(vchSrNo).udtAddFieldMultiple.Info(AddFldIndex).AddfldNumber2 = RAddFldInfo.Fields("AddFld2").Value
                vchData.GridInfo(vchSrNo).udtAddFieldMultiple.Info(AddFldIndex).AddfldNumber3 = RAddFldInfo.Fields("AddFld3").Value


                vchData.GridInfo(vchSrNo).udtAddFieldMultiple.Info(AddFldIndex).CopyToResult = RAddFldInfo.Fields("CopyToResult").Value
                AddFldIndex = AddFldIndex + 1
                RAddFldInfo.MoveNext()
            End While

            If RAddFldInfo.State = 1 Then RAddFldInfo.Close()
            ' Tran2Pack counts grid rows from 1, so tran2 Srno 0 is matched with ItemGridSrno 1.
            RAddFldInfo = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM  Tran2Pack  where  FormID = '" & Replace(FormID, "'", "''") & "' and  ItemGridSrno = " & rowIndex + 1, 1)

            AddFldIndex = 0
            While Not RAddFldInfo.EOF
                ' udtPackListRef is sized one element past the entry being filled. After two pack
                ' records its upper bound is 2, while only indices 0 and 1 were handed on.
                ReDim Preserve vchData.GridInfo(vchSrNo).udtPackListRef(AddFldIndex + 1)
                ' Passes the grid slot index, this slot's pack-list element and the Tran2Pack
                ' record's own SrNo to CPackItem_LoadDataFromInsertGrid.
                CPackItem_LoadDataFromInsertGrid(vchSrNo, vchData.GridInfo(vchSrNo).udtPackListRef(AddFldIndex), RAddFldInfo.Fields("SrNo").Value)
                AddFldIndex = AddFldIndex + 1


                RAddFldInfo.MoveNext()
            End While
            If RAddFldInfo.State = 1 Then RAddFldInfo.Close()
            RAddFldInfo = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM  VchItemParameterDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and  ItemSrno = " & rowIndex + 1, 1)
            While Not RAddFldInfo.EOF
                AddFldIndex = AddFldIndex + 1
                RAddFldInfo.MoveNext()
            End While
            '====================================================================================================
            If RVchBinDet.State = 1 Then RVchBinDet.Close()
            ' VchBinItem uses the same count-from-1 grid number. vchSrNo equals rowIndex at this
            ' point, so this is Srno + 1.
            RVchBinDet = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  VchBinItem  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridSrNo = " & vchSrNo + 1, 1)
            ' Reset so that bin entries start at index 0 whatever the pack and parameter counts
            ' above were.
            AddFldIndex = 0

            While Not RVchBinDet.EOF
                ' One bin element is added per VchBinItem record before the voucher-type branch.
                ' For a type in neither list, the element exists but keeps its default values.
                ReDim Preserve vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex)

                ' For voucher types 9, 40, 41, 5, 31, 11, 12, 26 and 10, the stored bin values are
                ' sign-flipped before formatting.
                If InventryVchtype = 9 Or _
                 InventryVchtype = 40 Or _
                 InventryVchtype = 41 Or _
                 InventryVchtype = 5 Or _
                 InventryVchtype = 31 Or _
                InventryVchtype = 11 Or _
                InventryVchtype = 12 Or _
                InventryVchtype = 40 Or _
                InventryVchtype = 41 Or _
                InventryVchtype = 5 Or _
                InventryVchtype = 31 Or _
                InventryVchtype = 26 Or _
                InventryVchtype = 10 Then
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).SrNo = RVchBinDet.Fields("SrNo").Value
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).GridSrNo = RVchBinDet.Fields("GridSrNo").Value
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).MCCode = RVchBinDet.Fields("MasterCode1").Value
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).Bin = RVchBinDet.Fields("MasterCode2").Value
                    ' A null TargetBin falls back to the source bin (MasterCode2), so TargetBin is
                    ' filled for every bin record copied here.
                    If IsDBNull(RVchBinDet.Fields("TargetBin").Value) = False Then
                        vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).TargetBin = RVchBinDet.Fields("TargetBin").Value
                    Else
                        vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).TargetBin = vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).Bin
                    End If
                    ' Each of v1 to v6 is multiplied by -1, so a stored v1 of -4 becomes 4. The
                    ' result is passed to KPCurrencyFormat with the ConfInventoryVij decimal count
                    ' for each quantity and 2 for amount, discount and net amount.
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).MainQty = KPCurrencyFormat(RVchBinDet.Fields("v1").Value * -1, ConfInventoryVij.QtyDecimal)
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).AltQty = KPCurrencyFormat(RVchBinDet.Fields("v2").Value * -1, ConfInventoryVij.AltQtyDecimal)
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).SubQty = KPCurrencyFormat(RVchBinDet.Fields("v3").Value * -1, ConfInventoryVij.SubUnitDecimal)
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).Amount = KPCurrencyFormat(RVchBinDet.Fields("v4").Value * -1, 2)
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).Discount = KPCurrencyFormat(RVchBinDet.Fields("v5").Value * -1, 2)
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).NetAmt = KPCurrencyFormat(RVchBinDet.Fields("v6").Value * -1, 2)
                ElseIf InventryVchtype = 2 Or _
                InventryVchtype = 32 Or _
                InventryVchtype = 8 Or _
                InventryVchtype = 4 Or _
                InventryVchtype = 39 Or _
                InventryVchtype = 13 Or _
                InventryVchtype = 27 Or _
                InventryVchtype = 3 Or _
                InventryVchtype = 6 Then

                    ' Voucher types 2, 32, 8, 4, 39, 13, 27, 3 and 6 copy the same fields as the
                    ' branch above but keep the stored sign, so a stored -4 stays -4.
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).SrNo = RVchBinDet.Fields("SrNo").Value
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).GridSrNo = RVchBinDet.Fields("GridSrNo").Value
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).MCCode = RVchBinDet.Fields("MasterCode1").Value
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).Bin = RVchBinDet.Fields("MasterCode2").Value
                    If IsDBNull(RVchBinDet.Fields("TargetBin").Value) = False Then
                        vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).TargetBin = RVchBinDet.Fields("TargetBin").Value
                    Else
                        vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).TargetBin = vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).Bin
                    End If
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).MainQty = KPCurrencyFormat(RVchBinDet.Fields("v1").Value, ConfInventoryVij.QtyDecimal)
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).AltQty = KPCurrencyFormat(RVchBinDet.Fields("v2").Value, ConfInventoryVij.AltQtyDecimal)
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).SubQty = KPCurrencyFormat(RVchBinDet.Fields("v3").Value, ConfInventoryVij.SubUnitDecimal)
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).Amount = KPCurrencyFormat(RVchBinDet.Fields("v4").Value, 2)
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).Discount = KPCurrencyFormat(RVchBinDet.Fields("v5").Value, 2)
                    vchData.GridInfo(vchSrNo).udtVchItemMCBinRef(AddFldIndex).NetAmt = KPCurrencyFormat(RVchBinDet.Fields("v6").Value, 2)
                End If
                AddFldIndex = AddFldIndex + 1

                RVchBinDet.MoveNext()
            End While
            '====================================================================================================
            vchData.GridInfo(vchSrNo).SrNo = RTran2.Fields("SrNo").Value + 1
            ' Nullable header columns are checked with IsDBNull, so a null leaves the slot's
            ' existing value in place.
            If IsDBNull(RTran2.Fields("TranType").Value) = False Then vchData.GridInfo(vchSrNo).TranType = RTran2.Fields("TranType").Value
            If IsDBNull(RTran2.Fields("SeriesCode").Value) = False Then vchData.GridInfo(vchSrNo).SeriesCode = RTran2.Fields("SeriesCode").Value
            If IsDBNull(RTran2.Fields("ItemCode").Value) = False Then vchData.GridInfo(vchSrNo).ItemCode = RTran2.Fields("ItemCode").Value
            ' When the stored maintain-stock flag is null, the item master is loaded for this item
            ' code with the voucher's party, type and date, and its MaintainStk is used instead.
            If IsDBNull(RTran2.Fields("ItemMaintainStkBalance").Value) = True Then
                Dim mstItem As udtMasterItem = C_NMS.LoadItemMaster(RTran2.Fields("ItemCode").Value, "", True, vchData.Party, vchData.VchType, vchData.VchDate, 0)
                vchData.GridInfo(vchSrNo).ItemMaintainStkBalance = mstItem.MaintainStk
            Else
                vchData.GridInfo(vchSrNo).ItemMaintainStkBalance = RTran2.Fields("ItemMaintainStkBalance").Value
            End If
1214:       vchData.GridInfo(vchSrNo).VchType = vchData.VchType
            ' Both dates and the voucher number fall back to the voucher header: VchDate and
            ' VchDualDate to vchData.VchDate, and Vchno to the text in txtVchNo.
            If IsDBNull(RTran2.Fields("VchDate").Value) = False Then
1215:           vchData.GridInfo(vchSrNo).VchDate = RTran2.Fields("VchDate").Value
            Else
                vchData.GridInfo(vchSrNo).VchDate = vchData.VchDate
            End If
            If IsDBNull(RTran2.Fields("VchDualDate").Value) = False Then
                vchData.GridInfo(vchSrNo).VchDualDate = RTran2.Fields("VchDualDate").Value
            Else
                vchData.GridInfo(vchSrNo).VchDualDate = vchData.VchDate
            End If
1216:       vchData.GridInfo(vchSrNo).VchCode = vchData.VchCode
            If IsDBNull(RTran2.Fields("Vchno").Value) = False Then
1217:           vchData.GridInfo(vchSrNo).Vchno = RTran2.Fields("Vchno").Value
            Else
                vchData.GridInfo(vchSrNo).Vchno = txtVchNo.TextBox1.Text
            End If
            ' RecType becomes 16 for Against Challan with type 9, or Challan Reversal with type 4
            ' or 39. It becomes 17 for Against Challan with type 2, or Challan Reversal with type
            ' 11. Any other combination of mode and type leaves the slot's existing RecType as it
            ' is.
            If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = 9 Then vchData.GridInfo(vchSrNo).RecType = 16
            If txtMode.TextBox1.Text = "Challan Reversal" And (InventryVchtype = 4 Or InventryVchtype = 39) Then vchData.GridInfo(vchSrNo).RecType = 16
            If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = 2 Then vchData.GridInfo(vchSrNo).RecType = 17
            If txtMode.TextBox1.Text = "Challan Reversal" And InventryVchtype = 11 Then vchData.GridInfo(vchSrNo).RecType = 17
            ' From here on, the quantity, unit, conversion, description, discount, markup and code
            ' columns are copied without the IsDBNull check used above.
            vchData.GridInfo(vchSrNo).MainQty = RTran2.Fields("MainQty").Value
            vchData.GridInfo(vchSrNo).MainUnit = RTran2.Fields("MainUnit").Value
            vchData.GridInfo(vchSrNo).AltUnit = RTran2.Fields("AltUnit").Value
            vchData.GridInfo(vchSrNo).SubUnit = RTran2.Fields("SubUnit").Value
            If IsDBNull(RTran2.Fields("ItemName").Value) = False Then vchData.GridInfo(vchSrNo).ItemName = RTran2.Fields("ItemName").Value
            If IsDBNull(RTran2.Fields("MCName").Value) = False Then vchData.GridInfo(vchSrNo).MatCentName = RTran2.Fields("MCName").Value
            ' Display names for the three units are looked up from their codes through
            ' C_MS.MasterCode2Name.
            vchData.GridInfo(vchSrNo).MainUnitName = C_MS.MasterCode2Name(RTran2.Fields("MainUnit").Value)
            vchData.GridInfo(vchSrNo).AltUnitName = C_MS.MasterCode2Name(RTran2.Fields("AltUnit").Value)
            vchData.GridInfo(vchSrNo).SubUnitName = C_MS.MasterCode2Name(RTran2.Fields("SubUnit").Value)
            vchData.GridInfo(vchSrNo).ItemAlias = RTran2.Fields("ItemAlias").Value
1273:       vchData.GridInfo(vchSrNo).ConFAU = RTran2.Fields("ConFAU").Value
1274:
1275:
1276:       vchData.GridInfo(vchSrNo).ConFTypeAU = RTran2.Fields("ConFTypeAU").Value
            'Alt
1286:       vchData.GridInfo(vchSrNo).AltQty = RTran2.Fields("AltQty").Value
            'Sub
1292:       vchData.GridInfo(vchSrNo).ConFSU = RTran2.Fields("ConFSU").Value
            vchData.GridInfo(vchSrNo).ConFTypeSU = RTran2.Fields("ConFTypeSU").Value
1303:       vchData.GridInfo(vchSrNo).SubQty = RTran2.Fields("SubQty").Value
1335:       vchData.GridInfo(vchSrNo).Desc1 = RTran2.Fields("Desc1").Value
1336:       vchData.GridInfo(vchSrNo).Desc2 = RTran2.Fields("Desc2").Value
1337:       vchData.GridInfo(vchSrNo).Desc3 = RTran2.Fields("Desc3").Value
1338:
1339:
1345:
1346:       vchData.GridInfo(vchSrNo).Desc4 = RTran2.Fields("Desc4").Value
1347:       vchData.GridInfo(vchSrNo).Desc5 = RTran2.Fields("Desc5").Value
1348:       vchData.GridInfo(vchSrNo).Desc6 = RTran2.Fields("Desc6").Value
1349:       vchData.GridInfo(vchSrNo).Desc7 = RTran2.Fields("Desc7").Value
1350:       vchData.GridInfo(vchSrNo).Desc8 = RTran2.Fields("Desc8").Value
1351:       vchData.GridInfo(vchSrNo).Desc9 = RTran2.Fields("Desc9").Value
1352:       vchData.GridInfo(vchSrNo).Desc10 = RTran2.Fields("Desc10").Value
1353:
1354:
1355:       vchData.GridInfo(vchSrNo).Desc11 = RTran2.Fields("Desc11").Value
1356:       vchData.GridInfo(vchSrNo).Desc12 = RTran2.Fields("Desc12").Value
1357:       vchData.GridInfo(vchSrNo).Desc13 = RTran2.Fields("Desc13").Value
1358:       vchData.GridInfo(vchSrNo).Desc14 = RTran2.Fields("Desc14").Value
1359:       vchData.GridInfo(vchSrNo).Desc15 = RTran2.Fields("Desc15").Value
1360:       vchData.GridInfo(vchSrNo).Desc16 = RTran2.Fields("Desc16").Value
1361:       vchData.GridInfo(vchSrNo).Desc17 = RTran2.Fields("Desc17").Value
1362:       vchData.GridInfo(vchSrNo).Desc18 = RTran2.Fields("Desc18").Value
1363:       vchData.GridInfo(vchSrNo).Desc19 = RTran2.Fields("Desc19").Value
1364:       vchData.GridInfo(vchSrNo).Desc20 = RTran2.Fields("Desc20").Value
1365:
1366:
            'discount
1381:       vchData.GridInfo(vchSrNo).DisAmt1 = RTran2.Fields("DisAmt1").Value
            'DescAmount2
1383:       vchData.GridInfo(vchSrNo).DisAmt2 = RTran2.Fields("DisAmt2").Value
            'DescAmount3
1385:       vchData.GridInfo(vchSrNo).DisAmt3 = RTran2.Fields("DisAmt3").Value
            'DescAmount4
1387:       vchData.GridInfo(vchSrNo).DisAmt4 = RTran2.Fields("DisAmt4").Value
            'DescAmount5
1389:       vchData.GridInfo(vchSrNo).DisAmt5 = RTran2.Fields("DisAmt5").Value

1400:       vchData.GridInfo(vchSrNo).Markamt1 = RTran2.Fields("Markamt1").Value


1402:       vchData.GridInfo(vchSrNo).Markamt2 = RTran2.Fields("Markamt2").Value
1404:       vchData.GridInfo(vchSrNo).Markamt3 = RTran2.Fields("Markamt3").Value


1464:       vchData.GridInfo(vchSrNo).HSNCode = RTran2.Fields("HSNCode").Value
            vchData.GridInfo(vchSrNo).ItemPriceCategory = RTran2.Fields("ItemPriceCategory").Value

            vchSrNo = vchSrNo + 1
            RTran2.MoveNext()
        End While
        ' Closes the tran2 recordset once all rows have been read, and closes the bin recordset
        ' only if a row opened it (State 1).
        RTran2.Close()
        If RVchBinDet.State = 1 Then RVchBinDet.Close()
        Catch ex As Exception
            ' Any failure stops the load and shows a message box. Rows already copied into
            ' vchData stay in place.
            MsgBox(Err.Description, , Err.Erl)
            ' On failure, the tran2 recordset is closed only if it exists and is still open,
            ' because the exception may come before or after that point.
            If Not RTran2 Is Nothing AndAlso RTran2.State = 1 Then RTran2.Close()
        End Try
    End Sub

End Class
