' Rebuilds the voucher's in-memory item grid, vchData.GridInfo, from the temporary tables keyed by
' the form's FormID, either for one grid row or for every row with SrNo below 1000. For each tran2
' row the method first gathers its child records (additional fields from AddFldInfo, packing-list
' references from Tran2Pack and material-centre bin splits from VchBinItem), then copies the row's
' own columns into the same GridInfo element. The array index equals the stored 0-based Srno,
' while most child tables are matched on Srno + 1 and AddFldInfo on Srno itself. The single-row
' path writes into GridInfo without resizing it, so it relies on the array already being sized,
' which only the full path does here.
Imports GALRAZO.InventryVoucherService
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.ServerClassUDT
Imports GALRAZO.MasterServiceUDT
Imports System.Environment
Imports GALRAZO.NewMasterUDT
Imports System.Windows.Forms


Partial Public Class frmVchPackingList
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' A rowIndex below 1000 reloads just that Srno, and the default of 1000 reloads every row.
    ''' Because the parameter is ByRef, a caller's variable ends up holding the Srno of the last row
    ''' read.
    ''' </summary>
    Private Sub CvsetLoadDataFromInsertGrid(Optional ByRef rowIndex As Integer = 1000)

        ' All recordsets use client-side cursors, and any that is still open is closed in the
        ' Finally block whether the load succeeds or fails.
        Dim rsTmp As New ADODB.Recordset
        rsTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim rsTmp1 As New ADODB.Recordset
        rsTmp1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim rsTmpAF As New ADODB.Recordset
        rsTmpAF.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim rsTmpAF1 As New ADODB.Recordset
        rsTmpAF1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Try
        Dim I As Integer, J As Integer, K As Integer
        Dim udtItem As GALRAZO.NewMasterService.udtMasterItem
        Dim strSQLQuery As String


        If rowIndex < 1000 Then
            strSQLQuery = "SELECT * " & _
                    " FROM " & " tran2 " & _
                    " where " & " FormID = '" & FormID & "' and " & _
                    " Srno = " & rowIndex
            ' Single-row path: the query on Srno returns at most the rows for that one grid
            ' position, and the loop below handles them like the full load.
            rsTmp = C_EQ.RunTmpSqlQueryExecute(strSQLQuery, 1)
            strSQLQuery = "SELECT * " & _
            " FROM " & " AddFldInfo " & _
            " where " & " FormID = '" & FormID & "' and " & _
            " GridRowIndex = " & rowIndex
            rsTmpAF = C_EQ.RunTmpSqlQueryExecute(strSQLQuery, 1)
            I = rowIndex
        Else
            ' Setting the arrays to Nothing before ReDim Preserve discards every earlier row and
            ' yields 1000 default elements, indexes 0 to 999, matching the SrNo < 1000 filter of
            ' the query below.
            vchData.GridInfo = Nothing
            ReDim Preserve vchData.GridInfo(1000 - 1)
            vchData.GridInfoWorkOrder = Nothing
            ReDim Preserve vchData.GridInfoWorkOrder(1000 - 1)
            I = 0
            strSQLQuery = "SELECT * " & _
                    " FROM " & " tran2 " & _
                    " where " & " FormID = '" & FormID & "' and " & _
                    " SrNo < 1000" & _
                    " order by SrNo"
            rsTmp = C_EQ.RunTmpSqlQueryExecute(strSQLQuery, 1)

        End If
        K = 1
        While Not rsTmp.EOF
            ' The grid index follows the stored Srno, not a running count, so gaps in Srno leave
            ' default elements between rows. For example, Srno values 0 and 2 fill GridInfo(0) and
            ' GridInfo(2), and GridInfo(1) stays empty.
            rowIndex = rsTmp.Fields("Srno").Value
            I = rowIndex

            J = 0
            'Additional Fields ----------------------------------------
            If rsTmpAF.State = 1 Then rsTmpAF.Close()
            ' AddFldInfo links on the 0-based grid index itself, unlike Tran2Pack,
            ' VchItemParameterDetails and VchBinItem, which are matched on the index plus one.
            strSQLQuery = "SELECT * " & _
                " FROM " & " AddFldInfo " & _
                " where " & " FormID = '" & FormID & "' and " & _
                " GridRowIndex = " & rowIndex
            rsTmpAF = C_EQ.RunTmpSqlQueryReturn(strSQLQuery, 1)
            While Not rsTmpAF.EOF
                ' Info grows by one element per record, so n records give indexes 0 to n-1. With
                ' no records, Info is left as it was before this pass.
                ReDim Preserve vchData.GridInfo(I).udtAddFieldMultiple.Info(J)
                vchData.GridInfo(I).udtAddFieldMultiple.Info(J).AddfldNumber1 = rsTmpAF.Fields("AddFld1").Value
                vchData.GridInfo(I).udtAddFieldMultiple.Info(J).AddfldNumber2 = rsTmpAF.Fields("AddFld2").Value
                vchData.GridInfo(I).udtAddFieldMultiple.Info(J).AddfldNumber3 = rsTmpAF.Fields("AddFld3").Value
                vchData.GridInfo(I).udtAddFieldMultiple.Info(J).CopyToResult = rsTmpAF.Fields("CopyToResult").Value
                J = J + 1
                rsTmpAF.MoveNext()
            End While


            If rsTmpAF.State = 1 Then rsTmpAF.Close()
            ' Packing-list references are keyed on the 1-based ItemGridSrno, so grid row 0 reads
            ' records with ItemGridSrno 1.
            strSQLQuery = "SELECT * " & _
               " FROM " & " Tran2Pack " & _
               " where " & " FormID = '" & FormID & "' and " & _
               " ItemGridSrno = " & rowIndex + 1
            rsTmpAF = C_EQ.RunTmpSqlQueryReturn(strSQLQuery, 1)
            J = 0

            While Not rsTmpAF.EOF
                ' The upper bound is set to J + 1 before element J is filled. After n records the
                ' array therefore holds n + 1 elements, and the last one stays unfilled.
                ReDim Preserve vchData.GridInfo(I).udtPackListRef(J + 1)
                ' The element at J is handed to CPackItem_LoadDataFromInsertGrid along with the
                ' grid index and the pack record's own SrNo, which identifies that record.
                CPackItem_LoadDataFromInsertGrid(I, vchData.GridInfo(I).udtPackListRef(J), rsTmpAF.Fields("SrNo").Value)
                J = J + 1
                rsTmpAF.MoveNext()
            End While

            '---------------------------------------------------------
            If rsTmpAF.State = 1 Then rsTmpAF.Close()
            strSQLQuery = "SELECT * " & _
            " FROM " & " VchItemParameterDetails " & _
            " where " & " FormID = '" & FormID & "' and " & _
            " ItemSrno = " & rowIndex + 1
            rsTmpAF = C_EQ.RunTmpSqlQueryReturn(strSQLQuery, 1)

            While Not rsTmpAF.EOF
                J = J + 1
                rsTmpAF.MoveNext()
            End While

            strSQLQuery = "SELECT * " & _
                    " FROM " & " VchBinItem " & _
                    " where " & " FormID = '" & FormID & "' and " & _
                    " GridSrNo = " & I + 1

            rsTmp1 = C_EQ.RunTmpSqlQueryExecute(strSQLQuery, 1)
            J = 0
            While Not rsTmp1.EOF

                ' An element is allocated for every bin record, but it is filled only when the
                ' voucher type is in one of the two lists below. Any other voucher type leaves the
                ' element at its defaults.
                ReDim Preserve vchData.GridInfo(I).udtVchItemMCBinRef(J)

                ' For these return, note, scrap and transfer voucher types, the six value columns
                ' are negated on load. For example, a stored v1 of -5 with QtyDecimal 3 passes 5
                ' and 3 to KPCurrencyFormat.
                If InventryVchtype = VchType.CreditNote Or _
                    InventryVchtype = VchType.CreditSaleReturn Or _
                    InventryVchtype = VchType.CreditSaleScrap Or _
                    InventryVchtype = VchType.DebitNote Or _
                    InventryVchtype = VchType.PurchaseReturn Or _
                    InventryVchtype = VchType.DebitSaleReturn Or _
                    InventryVchtype = VchType.StockTransferOut Or _
                    InventryVchtype = VchType.CreditSaleReturn Or _
                    InventryVchtype = VchType.CreditSaleScrap Or _
                    InventryVchtype = VchType.DebitNote Or _
                    InventryVchtype = VchType.PurchaseReturn Or _
                    InventryVchtype = VchType.PurchaseScrap Or _
                    InventryVchtype = VchType.StockTransferIn Then

                    vchData.GridInfo(I).udtVchItemMCBinRef(J).SrNo = rsTmp1.Fields("SrNo").Value
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).GridSrNo = rsTmp1.Fields("GridSrNo").Value
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).MCCode = rsTmp1.Fields("MasterCode1").Value
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).Bin = rsTmp1.Fields("MasterCode2").Value
                    ' A null TargetBin falls back to the source bin taken from MasterCode2.
                    If Not IsDBNull(rsTmp1.Fields("TargetBin").Value) Then
                        vchData.GridInfo(I).udtVchItemMCBinRef(J).TargetBin = rsTmp1.Fields("TargetBin").Value
                    Else
                        vchData.GridInfo(I).udtVchItemMCBinRef(J).TargetBin = vchData.GridInfo(I).udtVchItemMCBinRef(J).Bin
                    End If

                    ' Quantities use the configured decimal counts for main, alternate and sub
                    ' units, while amount, discount and net amount are always formatted with 2
                    ' decimals.
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).MainQty = KPCurrencyFormat(rsTmp1.Fields("v1").Value * -1, ConfInventoryVij.QtyDecimal)
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).AltQty = KPCurrencyFormat(rsTmp1.Fields("v2").Value * -1, ConfInventoryVij.AltQtyDecimal)
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).SubQty = KPCurrencyFormat(rsTmp1.Fields("v3").Value * -1, ConfInventoryVij.SubUnitDecimal)
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).Amount = KPCurrencyFormat(rsTmp1.Fields("v4").Value * -1, 2)
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).Discount = KPCurrencyFormat(rsTmp1.Fields("v5").Value * -1, 2)
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).NetAmt = KPCurrencyFormat(rsTmp1.Fields("v6").Value * -1, 2)


                    If ConfInventoryVij.EnableBundle = True And ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then
                    End If

                    If ConfInventoryVij.EnableBundle = True And ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then
                    End If

                ElseIf InventryVchtype = VchType.CreditSale Or _
                    InventryVchtype = VchType.CreditSalescheme Or _
                    InventryVchtype = VchType.DebitSale Or _
                    InventryVchtype = VchType.DebitSalescheme Or _
                    InventryVchtype = VchType.StockIssue Or _
                    InventryVchtype = VchType.PurchaseChallan Or _
                    InventryVchtype = VchType.Recinv Or _
                    InventryVchtype = VchType.MaterialReceipt Or _
                    InventryVchtype = VchType.StockReceive Then

                    ' Sale, issue, challan and receipt voucher types copy the same columns as
                    ' above, but keep the values with their stored sign.
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).SrNo = rsTmp1.Fields("SrNo").Value
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).GridSrNo = rsTmp1.Fields("GridSrNo").Value
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).MCCode = rsTmp1.Fields("MasterCode1").Value
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).Bin = rsTmp1.Fields("MasterCode2").Value
                    If Not IsDBNull(rsTmp1.Fields("TargetBin").Value) Then
                        vchData.GridInfo(I).udtVchItemMCBinRef(J).TargetBin = rsTmp1.Fields("TargetBin").Value
                    Else
                        vchData.GridInfo(I).udtVchItemMCBinRef(J).TargetBin = vchData.GridInfo(I).udtVchItemMCBinRef(J).Bin
                    End If
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).MainQty = KPCurrencyFormat(rsTmp1.Fields("v1").Value, ConfInventoryVij.QtyDecimal)
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).AltQty = KPCurrencyFormat(rsTmp1.Fields("v2").Value, ConfInventoryVij.AltQtyDecimal)
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).SubQty = KPCurrencyFormat(rsTmp1.Fields("v3").Value, ConfInventoryVij.SubUnitDecimal)
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).Amount = KPCurrencyFormat(rsTmp1.Fields("v4").Value, 2)
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).Discount = KPCurrencyFormat(rsTmp1.Fields("v5").Value, 2)
                    vchData.GridInfo(I).udtVchItemMCBinRef(J).NetAmt = KPCurrencyFormat(rsTmp1.Fields("v6").Value, 2)

                End If
                J = J + 1
                rsTmp1.MoveNext()
            End While
            If rsTmp1.State = 1 Then rsTmp1.Close()


            ' GridInfo keeps a 1-based SrNo while the array index stays 0-based. Srno 0 lands in
            ' GridInfo(0) with SrNo 1, the same value the Tran2Pack, VchItemParameterDetails and
            ' VchBinItem queries used for this row.
            vchData.GridInfo(I).SrNo = rsTmp.Fields("SrNo").Value + 1


            ' Nullable columns overwrite the element only when a value is present. Otherwise the
            ' element keeps what it had, which after a full reset is the default.
            If Not IsDBNull(rsTmp.Fields("TranType").Value) Then
                vchData.GridInfo(I).TranType = rsTmp.Fields("TranType").Value
            End If
            If Not IsDBNull(rsTmp.Fields("SeriesCode").Value) Then
                vchData.GridInfo(I).SeriesCode = rsTmp.Fields("SeriesCode").Value
            End If
            If Not IsDBNull(rsTmp.Fields("ItemCode").Value) Then
                vchData.GridInfo(I).ItemCode = rsTmp.Fields("ItemCode").Value
            End If
            ' When the row has no stored stock flag, it is taken from the item master, looked up
            ' by item code with the header's party, voucher type and voucher date.
            If IsDBNull(rsTmp.Fields("ItemMaintainStkBalance").Value) Then
                udtItem = C_NMS.LoadItemMaster(rsTmp.Fields("ItemCode").Value, "", True, vchData.Party, vchData.VchType, vchData.VchDate, 0)
                vchData.GridInfo(I).ItemMaintainStkBalance = udtItem.MaintainStk
            Else
                vchData.GridInfo(I).ItemMaintainStkBalance = rsTmp.Fields("ItemMaintainStkBalance").Value
            End If
1214:       vchData.GridInfo(I).VchType = vchData.VchType
            ' A missing row date falls back to the voucher header date.
            If Not IsDBNull(rsTmp.Fields("VchDate").Value) Then
1215:           vchData.GridInfo(I).VchDate = rsTmp.Fields("VchDate").Value
            Else
                vchData.GridInfo(I).VchDate = vchData.VchDate
            End If
            ' A missing dual date also falls back to the header's VchDate, not to a header dual
            ' date.
            If Not IsDBNull(rsTmp.Fields("VchDualDate").Value) Then
                vchData.GridInfo(I).VchDualDate = rsTmp.Fields("VchDualDate").Value
            Else
                vchData.GridInfo(I).VchDualDate = vchData.VchDate
            End If
1216:       vchData.GridInfo(I).VchCode = vchData.VchCode
            If Not IsDBNull(rsTmp.Fields("Vchno").Value) Then
1217:           vchData.GridInfo(I).Vchno = rsTmp.Fields("Vchno").Value
            Else
                ' A missing voucher number falls back to the number currently shown in the voucher
                ' number box.
                vchData.GridInfo(I).Vchno = txtVchNo.TextBox1.Text
            End If
            ' RecType is set for only four mode and type pairs. It becomes 16 for a credit note
            ' against challan and for a challan reversal on DebitSalescheme or StockIssue. It
            ' becomes 17 for a credit sale against challan and for a challan reversal on
            ' DebitSaleReturn. Any other combination leaves RecType untouched.
            If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = VchType.CreditNote Then
                vchData.GridInfo(I).RecType = 16 ' Against Challan
            End If
            If txtMode.TextBox1.Text = "Challan Reversal" And (InventryVchtype = VchType.DebitSalescheme _
                Or InventryVchtype = VchType.StockIssue) Then
                vchData.GridInfo(I).RecType = 16 ' ChallanReversal
            End If
            If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = VchType.CreditSale Then
                vchData.GridInfo(I).RecType = 17 ' Against Challan
            End If
            If txtMode.TextBox1.Text = "Challan Reversal" And InventryVchtype = VchType.DebitSaleReturn Then
                vchData.GridInfo(I).RecType = 17 ' ChallanReversal
            End If

            ' From here on, columns are copied without a null check. A null in any of them throws,
            ' and the Catch block ends the load with earlier rows already filled.
            vchData.GridInfo(I).MainQty = rsTmp.Fields("MainQty").Value
            vchData.GridInfo(I).MainUnit = rsTmp.Fields("MainUnit").Value
            vchData.GridInfo(I).AltUnit = rsTmp.Fields("AltUnit").Value
            vchData.GridInfo(I).SubUnit = rsTmp.Fields("SubUnit").Value
            If Not IsDBNull(rsTmp.Fields("ItemName").Value) Then
                vchData.GridInfo(I).ItemName = rsTmp.Fields("ItemName").Value
            End If
            If Not IsDBNull(rsTmp.Fields("MCName").Value) Then
                vchData.GridInfo(I).MatCentName = rsTmp.Fields("MCName").Value
            End If
            ' Unit codes are turned into display names through C_MS.MasterCode2Name. The codes
            ' stored just above are kept alongside the names.
            vchData.GridInfo(I).MainUnitName = C_MS.MasterCode2Name(rsTmp.Fields("MainUnit").Value)
            vchData.GridInfo(I).AltUnitName = C_MS.MasterCode2Name(rsTmp.Fields("AltUnit").Value)
            vchData.GridInfo(I).SubUnitName = C_MS.MasterCode2Name(rsTmp.Fields("SubUnit").Value)
            vchData.GridInfo(I).ItemAlias = rsTmp.Fields("ItemAlias").Value
1273:       vchData.GridInfo(I).ConFAU = rsTmp.Fields("ConFAU").Value
1274:
1275:
1276:       vchData.GridInfo(I).ConFTypeAU = rsTmp.Fields("ConFTypeAU").Value
1286:       vchData.GridInfo(I).AltQty = rsTmp.Fields("AltQty").Value
1292:       vchData.GridInfo(I).ConFSU = rsTmp.Fields("ConFSU").Value
            vchData.GridInfo(I).ConFTypeSU = rsTmp.Fields("ConFTypeSU").Value
1303:       vchData.GridInfo(I).SubQty = rsTmp.Fields("SubQty").Value
1335:       vchData.GridInfo(I).Desc1 = rsTmp.Fields("Desc1").Value
1336:       vchData.GridInfo(I).Desc2 = rsTmp.Fields("Desc2").Value
1337:       vchData.GridInfo(I).Desc3 = rsTmp.Fields("Desc3").Value
1338:
1339:
1345:
1346:       vchData.GridInfo(I).Desc4 = rsTmp.Fields("Desc4").Value
1347:       vchData.GridInfo(I).Desc5 = rsTmp.Fields("Desc5").Value
1348:       vchData.GridInfo(I).Desc6 = rsTmp.Fields("Desc6").Value
1349:       vchData.GridInfo(I).Desc7 = rsTmp.Fields("Desc7").Value
1350:       vchData.GridInfo(I).Desc8 = rsTmp.Fields("Desc8").Value
1351:       vchData.GridInfo(I).Desc9 = rsTmp.Fields("Desc9").Value
1352:       vchData.GridInfo(I).Desc10 = rsTmp.Fields("Desc10").Value
1353:
1354:
1355:       vchData.GridInfo(I).Desc11 = rsTmp.Fields("Desc11").Value
1356:       vchData.GridInfo(I).Desc12 = rsTmp.Fields("Desc12").Value
1357:       vchData.GridInfo(I).Desc13 = rsTmp.Fields("Desc13").Value
1358:       vchData.GridInfo(I).Desc14 = rsTmp.Fields("Desc14").Value
1359:       vchData.GridInfo(I).Desc15 = rsTmp.Fields("Desc15").Value
1360:       vchData.GridInfo(I).Desc16 = rsTmp.Fields("Desc16").Value
1361:       vchData.GridInfo(I).Desc17 = rsTmp.Fields("Desc17").Value
1362:       vchData.GridInfo(I).Desc18 = rsTmp.Fields("Desc18").Value
1363:       vchData.GridInfo(I).Desc19 = rsTmp.Fields("Desc19").Value
1364:       vchData.GridInfo(I).Desc20 = rsTmp.Fields("Desc20").Value
1365:
1366:
1381:       vchData.GridInfo(I).DisAmt1 = rsTmp.Fields("DisAmt1").Value
1383:       vchData.GridInfo(I).DisAmt2 = rsTmp.Fields("DisAmt2").Value
1385:       vchData.GridInfo(I).DisAmt3 = rsTmp.Fields("DisAmt3").Value
1387:       vchData.GridInfo(I).DisAmt4 = rsTmp.Fields("DisAmt4").Value
1389:       vchData.GridInfo(I).DisAmt5 = rsTmp.Fields("DisAmt5").Value
1400:       vchData.GridInfo(I).Markamt1 = rsTmp.Fields("Markamt1").Value
1402:       vchData.GridInfo(I).Markamt2 = rsTmp.Fields("Markamt2").Value
1404:       vchData.GridInfo(I).Markamt3 = rsTmp.Fields("Markamt3").Value
1464:       vchData.GridInfo(I).HSNCode = rsTmp.Fields("HSNCode").Value
            ' ItemPriceCategory is the last column copied. The rows go on to the next Srno until
            ' tran2 runs out.
            vchData.GridInfo(I).ItemPriceCategory = rsTmp.Fields("ItemPriceCategory").Value
            I = I + 1
            rsTmp.MoveNext()
        End While
        ' The main recordset is closed here on success. The Finally block closes it on the error
        ' path.
        rsTmp.Close()
        Catch ex As Exception
            ' The error is shown in a message box with the Err description and Erl as its title
            ' and is not rethrown. The caller gets no signal, and GridInfo keeps whatever was
            ' loaded before the failure.
            MsgBox(Err.Description, , Err.Erl)
        Finally
            ' State 1 is ADO's open state. Each recordset is closed only if it is still open, so a
            ' recordset already closed in the loop is not closed twice.
            If rsTmp IsNot Nothing AndAlso rsTmp.State = 1 Then rsTmp.Close()
            If rsTmp1 IsNot Nothing AndAlso rsTmp1.State = 1 Then rsTmp1.Close()
            If rsTmpAF IsNot Nothing AndAlso rsTmpAF.State = 1 Then rsTmpAF.Close()
            If rsTmpAF1 IsNot Nothing AndAlso rsTmpAF1.State = 1 Then rsTmpAF1.Close()
        End Try
    End Sub

End Class
