' Rebuilds the in-memory voucher grid in vchData from rows saved in the tran2 table for the
' current FormID, either reloading every row into fresh 1000-slot arrays or refreshing one row in
' place. For each tran2 row, it first collects the row's extra-field entries from AddFldInfo and
' its bin entries from VchBinItem. It then hands each bin entry to the Get*Details helpers, and
' afterwards copies the row's own columns into the matching GridInfo slot. The voucher type in
' InventryVchtype decides whether stored bin quantities and amounts are sign-flipped. The voucher
' type, mode text and visibility of txtMatCent also steer the RecType and material-centre choices.
' The method reads shared form state, namely FormID, VchSer, ConfInventoryVij, vchData's header
' fields and the txtVchNo and txtMode text boxes, so those must be set before it is called.
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic.FileIO
Imports ADODB
Imports System.Management
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports GALRAZO
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' A rowIndex below 1000 refreshes just that tran2 row; the default 1000, or anything higher,
    ''' reloads the whole grid. Because the parameter is ByRef, the caller's variable ends up
    ''' holding the Srno of the last row read. For example, after a full load of rows 0 to 4 it is
    ''' 4, and when no rows are found it is left at 1000.
    ''' </summary>
    Private Sub LoadDataFromInsertGrid(Optional ByRef rowIndex As Integer = 1000)
        ' Any failure while reading, such as a column value that the target field cannot take,
        ' jumps to the handler at the end. Rows already copied stay in vchData, and the rest of
        ' that row and all later rows are not loaded.
        On Error GoTo ErrLoadDataFromInsertGrid
        Dim r As Integer
        ' All four recordsets use client-side cursors. tRstAddField and tRstVchMCBin start closed,
        ' which is why the loop checks their State before closing them.
        Dim tRst As New Recordset With {.CursorLocation = CursorLocationEnum.adUseClient}, tRstAddField As New Recordset With {.CursorLocation = CursorLocationEnum.adUseClient}, tRstVchMCBin As New Recordset With {.CursorLocation = CursorLocationEnum.adUseClient}, tRstBundle As New Recordset With {.CursorLocation = CursorLocationEnum.adUseClient}
        Dim tRowCount As Integer
        Dim udtMInfo As NewMasterService.udtMasterItem
        Dim tCount As Integer
        ' For example, rowIndex 3 takes the single-row path, while a call with no argument (1000)
        ' takes the full-reload path below.
        If rowIndex < 1000 Then
            ' FormID is embedded with its single quotes doubled so it stays inside the SQL string
            ' literal, and rowIndex is appended as a bare number.
            tRst = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and Srno = " & rowIndex, 1)
            ' The loop below closes this recordset and queries AddFldInfo again for the same row.
            ' The entries it reads therefore come from that second query.
            If VchSer.AddFld Then
                tRstAddField = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and GridRowIndex = " & rowIndex, 1)
            End If
            ' In single-row mode the target slot is the requested row number; the loop then resets
            ' it from the Srno actually read.
            tRowCount = rowIndex
        Else
            ' Erase followed by ReDim Preserve to 999 leaves three fresh arrays with slots 0 to
            ' 999, all at default values. There is nothing to preserve after the Erase, so every
            ' field and nested array starts empty.
            Erase vchData.GridInfo
            ReDim Preserve vchData.GridInfo(999)
            Erase vchData.GridInfoWorkOrder
            ReDim Preserve vchData.GridInfoWorkOrder(999)
            Erase vchData.GridInfoConsumed
            ReDim Preserve vchData.GridInfoConsumed(999)
            tRowCount = 0
            ' The SrNo < 1000 filter keeps every Srno within the 0 to 999 bounds of the arrays
            ' just sized. Ordering by SrNo fills the slots in ascending order.
            tRst = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and SrNo < 1000 order by SrNo", 1)
        End If
        r = 1
        ' One pass handles one tran2 row. It loads that row's additional fields, then its bin
        ' entries, then its scalar columns.
        Do While Not tRst.EOF
        ' This also updates the caller's variable through ByRef on every pass.
        rowIndex = tRst.Fields("Srno").Value
        ' The slot is chosen by Srno, not by position in the result. For example, saved Srno
        ' values 0 and 2 fill slots 0 and 2, and slot 1 keeps its defaults.
        tRowCount = rowIndex
        tCount = 0
        ' The previous row's recordset, or the one opened in single-row mode, is closed before it
        ' is reopened for this row.
        If tRstAddField.State = ObjectStateEnum.adStateOpen Then tRstAddField.Close()
        If VchSer.AddFld Then
            ' GridRowIndex in AddFldInfo is matched against the zero-based Srno, unlike the bin
            ' query below, which adds one.
            tRstAddField = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and GridRowIndex = " & rowIndex, 1)
            Do While Not tRstAddField.EOF
                ' Info grows by one element per AddFldInfo record while keeping earlier entries.
                ' For example, three records give Info(0) to Info(2).
                ReDim Preserve vchData.GridInfo(tRowCount).udtAddFieldMultiple.Info(tCount)
                vchData.GridInfo(tRowCount).udtAddFieldMultiple.Info(tCount).AddfldNumber1 = tRstAddField.Fields("AddFld1").Value
                vchData.GridInfo(tRowCount).udtAddFieldMultiple.Info(tCount).AddfldNumber2 = tRstAddField.Fields("AddFld2").Value
                vchData.GridInfo(tRowCount).udtAddFieldMultiple.Info(tCount).AddfldNumber3 = tRstAddField.Fields("AddFld3").Value
                ' Each entry keeps the three number fields and the CopyToResult value exactly as
                ' stored.
                vchData.GridInfo(tRowCount).udtAddFieldMultiple.Info(tCount).CopyToResult = tRstAddField.Fields("CopyToResult").Value
                tCount = tCount + 1
                tRstAddField.MoveNext()
            Loop
        End If
        If tRstVchMCBin.State = ObjectStateEnum.adStateOpen Then tRstVchMCBin.Close()
        ' VchBinItem rows are keyed one-based while tran2 Srno is zero-based, so Srno 0 matches
        ' GridSrNo 1.
        tRstVchMCBin = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  VchBinItem  where  FormID = '" & Replace(FormID, "'", "''") & "' and GridSrNo = " & tRowCount + 1, 1)
        tCount = 0
        ' Each bin record becomes one udtVchItemMCBinRef element of the row, indexed by tCount
        ' from 0.
        Do While tRstVchMCBin.EOF = False
            ReDim Preserve vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount)
            ' For this group of voucher types, the v1 to v6 values are stored with the opposite
            ' sign, so they are multiplied by -1 before use. The ElseIf branch lists the types
            ' whose values are taken as stored.
            If InventryVchtype = VchTypeE.Sales Or InventryVchtype = VchTypeE.SalesReturn Or InventryVchtype = VchTypeE.DeliveryChallan Or InventryVchtype = VchTypeE.JournalChallan Or InventryVchtype = VchTypeE.JournalChallanReturn Or InventryVchtype = VchTypeE.JournalChallanReturnInward Or InventryVchtype = VchTypeE.JobWorkInward Or InventryVchtype = VchTypeE.SalesReturn Or InventryVchtype = VchTypeE.DeliveryChallan Or InventryVchtype = VchTypeE.JournalChallan Or InventryVchtype = VchTypeE.JournalChallanReturn Or InventryVchtype = VchTypeE.JobIssueVch Or InventryVchtype = VchTypeE.ProvisionalBillOutward Then
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).SrNo = tRstVchMCBin.Fields("SrNo").Value
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).GridSrNo = tRstVchMCBin.Fields("GridSrNo").Value
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).MCCode = tRstVchMCBin.Fields("MasterCode1").Value
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin = tRstVchMCBin.Fields("MasterCode2").Value
                ' When no target bin was saved, the target is taken to be the same bin as
                ' MasterCode2.
                If Not IsDBNull(tRstVchMCBin.Fields("TargetBin").Value) Then
                    vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).TargetBin = tRstVchMCBin.Fields("TargetBin").Value
                Else
                    vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).TargetBin = vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin
                End If

                ' Quantities use the configured main, alternate and sub-unit decimals, and the
                ' three amounts use 2. For example, a stored v1 of -5 gives a MainQty of
                ' KPCurrencyFormat(5, QtyDecimal).
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).MainQty = KPCurrencyFormat((tRstVchMCBin.Fields("v1").Value) * (-1), ConfInventoryVij.QtyDecimal)
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).AltQty = KPCurrencyFormat((tRstVchMCBin.Fields("v2").Value) * (-1), ConfInventoryVij.AltQtyDecimal)
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).SubQty = KPCurrencyFormat((tRstVchMCBin.Fields("v3").Value) * (-1), ConfInventoryVij.SubUnitDecimal)
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Amount = KPCurrencyFormat((tRstVchMCBin.Fields("v4").Value) * (-1), 2)
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Discount = KPCurrencyFormat((tRstVchMCBin.Fields("v5").Value) * (-1), 2)
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).NetAmt = KPCurrencyFormat((tRstVchMCBin.Fields("v6").Value) * (-1), 2)

                ' The detail helpers are called only after SrNo, GridSrNo, MCCode, Bin and the
                ' quantities are set on this element, because they receive the element and its Bin
                ' code. GetJobIdDetails gets no bin argument.
                GetSerialNumberDetails(tRowCount, vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount), vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin)
                GetMRPWiseDetails(tRowCount, vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount), vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin)
                GetParameterDetails(tRowCount, vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount), vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin)
                GetBatchDetails(tRowCount, vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount), vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin)
                GetLabourDetails(tRowCount, vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount), vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin)
                GetJobIdDetails(tRowCount, vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount))
                ' With bundles enabled, exactly one bundle loader runs, chosen by MaintainUID.
                ' With bundles disabled, neither runs.
                If ConfInventoryVij.EnableBundle = True And ConfInventoryVij.udtInvBundleDet.MaintainUID Then
                    GetBundleUIDDetails(tRowCount, vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount), vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin)
                End If
                If ConfInventoryVij.EnableBundle = True And ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then
                    GetBundleDetails(tRowCount, vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount), vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin)
                End If

            ElseIf InventryVchtype = VchTypeE.Purchase Or InventryVchtype = VchTypeE.PurchaseReturn Or InventryVchtype = VchTypeE.IOP Or InventryVchtype = VchTypeE.SalesChallan Or InventryVchtype = VchTypeE.SalesChallanReturn Or InventryVchtype = VchTypeE.JobWorkOutward Or InventryVchtype = VchTypeE.JobReceiveVch Or InventryVchtype = VchTypeE.ProvisionalBillInward Or InventryVchtype = VchTypeE.POP Then
                ' This branch fills the same fields and calls the same helpers as the branch
                ' above, but copies v1 to v6 without changing their sign.
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).SrNo = tRstVchMCBin.Fields("SrNo").Value
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).GridSrNo = tRstVchMCBin.Fields("GridSrNo").Value
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).MCCode = tRstVchMCBin.Fields("MasterCode1").Value
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin = tRstVchMCBin.Fields("MasterCode2").Value
                If Not IsDBNull(tRstVchMCBin.Fields("TargetBin").Value) Then
                    vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).TargetBin = tRstVchMCBin.Fields("TargetBin").Value
                Else
                    vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).TargetBin = vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin
                End If
                ' For example, a stored v1 of 5 stays 5, formatted with QtyDecimal.
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).MainQty = KPCurrencyFormat(tRstVchMCBin.Fields("v1").Value, ConfInventoryVij.QtyDecimal)
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).AltQty = KPCurrencyFormat(tRstVchMCBin.Fields("v2").Value, ConfInventoryVij.AltQtyDecimal)
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).SubQty = KPCurrencyFormat(tRstVchMCBin.Fields("v3").Value, ConfInventoryVij.SubUnitDecimal)
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Amount = KPCurrencyFormat(tRstVchMCBin.Fields("v4").Value, 2)
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Discount = KPCurrencyFormat(tRstVchMCBin.Fields("v5").Value, 2)
                vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).NetAmt = KPCurrencyFormat(tRstVchMCBin.Fields("v6").Value, 2)

                GetSerialNumberDetails(tRowCount, vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount), vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin)
                GetMRPWiseDetails(tRowCount, vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount), vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin)
                GetParameterDetails(tRowCount, vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount), vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin)
                GetBatchDetails(tRowCount, vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount), vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin)
                GetLabourDetails(tRowCount, vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount), vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin)
                GetJobIdDetails(tRowCount, vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount))
                If ConfInventoryVij.EnableBundle = True And ConfInventoryVij.udtInvBundleDet.MaintainUID Then
                    GetBundleUIDDetails(tRowCount, vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount), vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin)
                End If
                If ConfInventoryVij.EnableBundle = True And ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then
                    GetBundleDetails(tRowCount, vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount), vchData.GridInfo(tRowCount).udtVchItemMCBinRef(tCount).Bin)
                End If

            End If
            ' The index advances for every bin record. For a voucher type in neither list, the
            ' element is still allocated but keeps its default values.
            tCount = tCount + 1
            tRstVchMCBin.MoveNext()
        Loop
        ' The grid's own SrNo is one-based, so Srno 0 is shown as 1, matching the GridSrNo used
        ' for the bin query.
        vchData.GridInfo(tRowCount).SrNo = tRst.Fields("SrNo").Value + 1
        If Not IsDBNull(tRst.Fields("TranType").Value) Then vchData.GridInfo(tRowCount).TranType = tRst.Fields("TranType").Value
        If Not IsDBNull(tRst.Fields("SeriesCode").Value) Then vchData.GridInfo(tRowCount).SeriesCode = tRst.Fields("SeriesCode").Value
        If Not IsDBNull(tRst.Fields("ItemCode").Value) Then vchData.GridInfo(tRowCount).ItemCode = tRst.Fields("ItemCode").Value
        If Not IsDBNull(tRst.Fields("TrackID").Value) Then vchData.GridInfo(tRowCount).TrackID = tRst.Fields("TrackID").Value
        ' When the saved row has no stock-balance flag, the item's MaintainStk value is fetched
        ' through NewMasterService.LoadItemInfo_Vch, using the item code and the voucher's party,
        ' type and date.
        If IsDBNull(tRst.Fields("ItemMaintainStkBalance").Value) Then
            udtMInfo = NewMasterService.LoadItemInfo_Vch(tRst.Fields("ItemCode").Value, "", True, vchData.Party, vchData.VchType, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
            vchData.GridInfo(tRowCount).ItemMaintainStkBalance = udtMInfo.MaintainStk
        Else
            vchData.GridInfo(tRowCount).ItemMaintainStkBalance = tRst.Fields("ItemMaintainStkBalance").Value
        End If
1214:   vchData.GridInfo(tRowCount).VchType = vchData.VchType
        ' A missing row date falls back to the header VchDate.
        If Not IsDBNull(tRst.Fields("VchDate").Value) Then
1215:       vchData.GridInfo(tRowCount).VchDate = tRst.Fields("VchDate").Value
        Else
            vchData.GridInfo(tRowCount).VchDate = vchData.VchDate
        End If
        ' A missing dual date also falls back to the header VchDate, not to the row date set just
        ' above.
        If Not IsDBNull(tRst.Fields("VchDualDate").Value) Then vchData.GridInfo(tRowCount).VchDualDate = tRst.Fields("VchDualDate").Value Else vchData.GridInfo(tRowCount).VchDualDate = vchData.VchDate
1216:   vchData.GridInfo(tRowCount).VchCode = vchData.VchCode
        If Not IsDBNull(tRst.Fields("Vchno").Value) Then
1217:       vchData.GridInfo(tRowCount).Vchno = tRst.Fields("Vchno").Value
        Else
            ' A missing voucher number falls back to whatever is currently typed in txtVchNo.
            vchData.GridInfo(tRowCount).Vchno = txtVchNo.TextBox1.Text
        End If
        ' RecType is set only for these mode and voucher-type pairs: 16 for "Against Challan" on
        ' Sales or "Challan Reversal" on SalesChallan and SalesChallanReturn, and 17 for "Against
        ' Challan" on Purchase or "Challan Reversal" on JournalChallanReturnInward. In every other
        ' case the existing value is kept, which after a full reload is the default.
        If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = VchTypeE.Sales Then vchData.GridInfo(tRowCount).RecType = 16
        If txtMode.TextBox1.Text = "Challan Reversal" And (InventryVchtype = VchTypeE.SalesChallan Or InventryVchtype = VchTypeE.SalesChallanReturn) Then vchData.GridInfo(tRowCount).RecType = 16
        If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = VchTypeE.Purchase Then vchData.GridInfo(tRowCount).RecType = 17
        If txtMode.TextBox1.Text = "Challan Reversal" And InventryVchtype = VchTypeE.JournalChallanReturnInward Then vchData.GridInfo(tRowCount).RecType = 17

        ' The unit codes are stored first; their display names are resolved from the same columns
        ' a few lines below.
        vchData.GridInfo(tRowCount).MainUnit = tRst.Fields("MainUnit").Value
        vchData.GridInfo(tRowCount).AltUnit = tRst.Fields("AltUnit").Value
        vchData.GridInfo(tRowCount).SubUnit = tRst.Fields("SubUnit").Value

        vchData.GridInfo(tRowCount).ItemName = tRst.Fields("ItemName").Value
        vchData.GridInfo(tRowCount).MatCentName = tRst.Fields("MCName").Value
        ' Each code column is passed to C_MS.MasterCode2Name, and the returned text goes into the
        ' matching *Name field.
        vchData.GridInfo(tRowCount).MainUnitName = C_MS.MasterCode2Name(tRst.Fields("MainUnit").Value)
        vchData.GridInfo(tRowCount).AltUnitName = C_MS.MasterCode2Name(tRst.Fields("AltUnit").Value)
        vchData.GridInfo(tRowCount).SubUnitName = C_MS.MasterCode2Name(tRst.Fields("SubUnit").Value)

        vchData.GridInfo(tRowCount).AccPostName_name = C_MS.MasterCode2Name(tRst.Fields("AccPostName").Value)
        ' The free-unit name is copied from the main unit name rather than resolved from the
        ' FreeUnit code.
        vchData.GridInfo(tRowCount).FreeUnitName = vchData.GridInfo(tRowCount).MainUnitName
        vchData.GridInfo(tRowCount).PerUnitSelectionName = C_MS.MasterCode2Name(tRst.Fields("PerUnitSelection").Value)
        vchData.GridInfo(tRowCount).GrdTag_UnitName = C_MS.MasterCode2Name(tRst.Fields("GrdTag_Unit").Value)


        vchData.GridInfo(tRowCount).AccPostName = tRst.Fields("AccPostName").Value
        If Not IsDBNull(tRst.Fields("UnitSelection").Value) Then vchData.GridInfo(tRowCount).RatePerUnit = tRst.Fields("ListPriceAllUnit").Value Else vchData.GridInfo(tRowCount).RatePerUnit = tRst.Fields("ListPriceAllUnit").Value
        vchData.GridInfo(tRowCount).PerUnitSelection = tRst.Fields("PerUnitSelection").Value
        ' When FreeUnit was not saved, the GrdTag_Unit code stands in for it.
        If Not IsDBNull(tRst.Fields("FreeUnit").Value) Then vchData.GridInfo(tRowCount).FreeUnit = tRst.Fields("FreeUnit").Value Else vchData.GridInfo(tRowCount).FreeUnit = tRst.Fields("GrdTag_Unit").Value
        vchData.GridInfo(tRowCount).GrdTag_Unit = tRst.Fields("GrdTag_Unit").Value

        'Item Cost price after bill sundry adjustment field
        vchData.GridInfo(tRowCount).ItemCostPriceBSundryAdjustment = tRst.Fields("ItemCostPriceBSundryAdjustment").Value
        vchData.GridInfo(tRowCount).ItemAlias = tRst.Fields("ItemAlias").Value
        ' ItemAliasName is filled only when an alias was recorded as selected; otherwise it keeps
        ' its prior value.
        If Not IsDBNull(tRst.Fields("AliasSelected").Value) Then vchData.GridInfo(tRowCount).ItemAliasName = tRst.Fields("AliasSelected").Value

        ' Price category, discount structure and markup structure are copied as stored and are not
        ' recalculated here.
        vchData.GridInfo(tRowCount).ItemPriceCategory = tRst.Fields("ItemPriceCategory").Value
1223:   vchData.GridInfo(tRowCount).ItemDisStrature = tRst.Fields("ItemDisStrature").Value
1224:   vchData.GridInfo(tRowCount).ItemMarkStrature = tRst.Fields("ItemMarkStrature").Value


1256:   vchData.GridInfo(tRowCount).AddFld1 = tRst.Fields("AddFld1").Value
1257:   vchData.GridInfo(tRowCount).AddFld2 = tRst.Fields("AddFld2").Value
1258:   vchData.GridInfo(tRowCount).AddFld3 = tRst.Fields("AddFld3").Value
1261:   vchData.GridInfo(tRowCount).ItemMRP = tRst.Fields("ItemMRP").Value
1266:   vchData.GridInfo(tRowCount).MainQty = tRst.Fields("MainQty").Value
1267:
1270:   vchData.GridInfo(tRowCount).FreeMU = tRst.Fields("FreeMU").Value
1271:   vchData.GridInfo(tRowCount).ListPriceMU = tRst.Fields("ListPriceMU").Value
1272:
1273:   vchData.GridInfo(tRowCount).ConFAU = tRst.Fields("ConFAU").Value
1274:
1275:
1276:   vchData.GridInfo(tRowCount).ConFTypeAU = tRst.Fields("ConFTypeAU").Value
1286:   vchData.GridInfo(tRowCount).AltQty = tRst.Fields("AltQty").Value
1288:   vchData.GridInfo(tRowCount).FreeAU = tRst.Fields("FreeAU").Value
1289:   vchData.GridInfo(tRowCount).ListPriceAU = tRst.Fields("ListPriceAU").Value
1290:
1291:
1292:   vchData.GridInfo(tRowCount).ConFSU = tRst.Fields("ConFSU").Value
        ' The sub-unit conversion factor and type are copied next to the alternate-unit pair
        ' loaded above, so both conversions match what was saved.
        vchData.GridInfo(tRowCount).ConFTypeSU = tRst.Fields("ConFTypeSU").Value
1302:
1303:   vchData.GridInfo(tRowCount).SubQty = tRst.Fields("SubQty").Value
1305:   vchData.GridInfo(tRowCount).FreeSU = tRst.Fields("FreeSU").Value
1306:   vchData.GridInfo(tRowCount).ListPriceSU = tRst.Fields("ListPriceSU").Value
1307:
1308:   vchData.GridInfo(tRowCount).ListPriceAllUnit = tRst.Fields("ListPriceAllUnit").Value
1310:
1311:   vchData.GridInfo(tRowCount).BCN = tRst.Fields("BCN").Value
1312:   vchData.GridInfo(tRowCount).Para1 = tRst.Fields("Para1").Value
1313:   vchData.GridInfo(tRowCount).Para2 = tRst.Fields("Para2").Value
1314:   vchData.GridInfo(tRowCount).Para3 = tRst.Fields("Para3").Value
1315:   vchData.GridInfo(tRowCount).Para4 = tRst.Fields("Para4").Value
1316:   vchData.GridInfo(tRowCount).Para5 = tRst.Fields("Para5").Value
1317:
1318:
        ' When txtMatCent is visible, IOP and POP vouchers take the material centre from
        ' vchData.Party. When it is hidden, the row's saved MatCentCode is used.
        If InventryVchtype = VchTypeE.IOP Or InventryVchtype = VchTypeE.POP Then
            If txtMatCent.Visible = True Then vchData.GridInfo(tRowCount).MatCentCode = vchData.Party Else vchData.GridInfo(tRowCount).MatCentCode = tRst.Fields("MatCentCode").Value
        ElseIf Not InventryVchtype = VchTypeE.IOP Then
            ' Every other voucher type takes the header vchData.MatCent when txtMatCent is
            ' visible, and the saved MatCentCode otherwise.
            If txtMatCent.Visible = True Then vchData.GridInfo(tRowCount).MatCentCode = vchData.MatCent Else vchData.GridInfo(tRowCount).MatCentCode = tRst.Fields("MatCentCode").Value
        Else
            If txtMatCent.Visible = True Then vchData.GridInfo(tRowCount).MatCentCode = vchData.Party Else vchData.GridInfo(tRowCount).MatCentCode = tRst.Fields("MatCentCode").Value
        End If

        ' FreeQty, the descriptions, amounts, tax rates and discount and markup values below are
        ' copied directly from tran2 without any null check.
        vchData.GridInfo(tRowCount).FreeQty = tRst.Fields("FreeQty").Value
1334:
1335:   vchData.GridInfo(tRowCount).Desc1 = tRst.Fields("Desc1").Value
1336:   vchData.GridInfo(tRowCount).Desc2 = tRst.Fields("Desc2").Value
1337:   vchData.GridInfo(tRowCount).Desc3 = tRst.Fields("Desc3").Value
1338:
1339:
1345:
1346:   vchData.GridInfo(tRowCount).Desc4 = tRst.Fields("Desc4").Value
1347:   vchData.GridInfo(tRowCount).Desc5 = tRst.Fields("Desc5").Value
1348:   vchData.GridInfo(tRowCount).Desc6 = tRst.Fields("Desc6").Value
1349:   vchData.GridInfo(tRowCount).Desc7 = tRst.Fields("Desc7").Value
1350:   vchData.GridInfo(tRowCount).Desc8 = tRst.Fields("Desc8").Value
1351:   vchData.GridInfo(tRowCount).Desc9 = tRst.Fields("Desc9").Value
1352:   vchData.GridInfo(tRowCount).Desc10 = tRst.Fields("Desc10").Value
1353:
1354:
1355:   vchData.GridInfo(tRowCount).Desc11 = tRst.Fields("Desc11").Value
1356:   vchData.GridInfo(tRowCount).Desc12 = tRst.Fields("Desc12").Value
1357:   vchData.GridInfo(tRowCount).Desc13 = tRst.Fields("Desc13").Value
1358:   vchData.GridInfo(tRowCount).Desc14 = tRst.Fields("Desc14").Value
1359:   vchData.GridInfo(tRowCount).Desc15 = tRst.Fields("Desc15").Value
1360:   vchData.GridInfo(tRowCount).Desc16 = tRst.Fields("Desc16").Value
1361:   vchData.GridInfo(tRowCount).Desc17 = tRst.Fields("Desc17").Value
1362:   vchData.GridInfo(tRowCount).Desc18 = tRst.Fields("Desc18").Value
1363:   vchData.GridInfo(tRowCount).Desc19 = tRst.Fields("Desc19").Value
1364:   vchData.GridInfo(tRowCount).Desc20 = tRst.Fields("Desc20").Value
1365:
1366:
1367:
1368:   vchData.GridInfo(tRowCount).NetAmt = tRst.Fields("NetAmt").Value
1369:   vchData.GridInfo(tRowCount).Amount = tRst.Fields("Amount").Value
1370:   vchData.GridInfo(tRowCount).IGSTPer = tRst.Fields("IGSTPer").Value
1371:   vchData.GridInfo(tRowCount).CGSTPer = tRst.Fields("CGSTPer").Value
1372:   vchData.GridInfo(tRowCount).SGSTPer = tRst.Fields("SGSTPer").Value
1373:
1374:   vchData.GridInfo(tRowCount).IGSTAmt = tRst.Fields("IGSTAmt").Value
1375:   vchData.GridInfo(tRowCount).CGSTAmt = tRst.Fields("CGSTAmt").Value
1376:   vchData.GridInfo(tRowCount).SGSTAmt = tRst.Fields("SGSTAmt").Value
1377:
1378:
1379:   vchData.GridInfo(tRowCount).ListPriceMU = tRst.Fields("ListPriceMU").Value
1380:   vchData.GridInfo(tRowCount).Discount1 = tRst.Fields("Discount1").Value
1381:   vchData.GridInfo(tRowCount).DisAmt1 = tRst.Fields("DisAmt1").Value
1382:   If Not IsDBNull(tRst.Fields("Discount2").Value) Then vchData.GridInfo(tRowCount).Discount2 = tRst.Fields("Discount2").Value
1383:   vchData.GridInfo(tRowCount).DisAmt2 = tRst.Fields("DisAmt2").Value
1384:   If Not IsDBNull(tRst.Fields("Discount3").Value) Then vchData.GridInfo(tRowCount).Discount3 = tRst.Fields("Discount3").Value
1385:   vchData.GridInfo(tRowCount).DisAmt3 = tRst.Fields("DisAmt3").Value
1386:   If Not IsDBNull(tRst.Fields("Discount4").Value) Then vchData.GridInfo(tRowCount).Discount4 = tRst.Fields("Discount4").Value
1387:   vchData.GridInfo(tRowCount).DisAmt4 = tRst.Fields("DisAmt4").Value
1388:   If Not IsDBNull(tRst.Fields("Discount5").Value) Then vchData.GridInfo(tRowCount).Discount5 = tRst.Fields("Discount5").Value
1389:   vchData.GridInfo(tRowCount).DisAmt5 = tRst.Fields("DisAmt5").Value
1390:   vchData.GridInfo(tRowCount).TotalDiscount = tRst.Fields("TotalDiscount").Value
1391:   vchData.GridInfo(tRowCount).AfterDiscount = tRst.Fields("AfterDiscount").Value
1392:
1393:
1394:
1395:
1396:
1397:
1398:
1399:   vchData.GridInfo(tRowCount).Markup1 = tRst.Fields("Markup1").Value
1400:   vchData.GridInfo(tRowCount).Markamt1 = tRst.Fields("Markamt1").Value
1401:   vchData.GridInfo(tRowCount).Markup2 = tRst.Fields("Markup2").Value
1402:   vchData.GridInfo(tRowCount).Markamt2 = tRst.Fields("Markamt2").Value
1403:   vchData.GridInfo(tRowCount).Markup3 = tRst.Fields("Markup3").Value
1404:   vchData.GridInfo(tRowCount).Markamt3 = tRst.Fields("Markamt3").Value
1405:   vchData.GridInfo(tRowCount).Markup4 = tRst.Fields("Markup4").Value
1406:   vchData.GridInfo(tRowCount).Markamt4 = tRst.Fields("Markamt4").Value
1407:   vchData.GridInfo(tRowCount).Markup5 = tRst.Fields("Markup5").Value
1408:   vchData.GridInfo(tRowCount).Markamt5 = tRst.Fields("Markamt5").Value
1409:
1410:
1411:   vchData.GridInfo(tRowCount).TotalMarkup = tRst.Fields("TotalMarkup").Value
1412:
1413:   vchData.GridInfo(tRowCount).NetPriceAllUnit = tRst.Fields("NetPriceAllUnit").Value
1415:
1416:   vchData.GridInfo(tRowCount).NetPriceMU = tRst.Fields("NetPriceMU").Value
1417:   vchData.GridInfo(tRowCount).NetPriceAU = tRst.Fields("NetPriceAU").Value
1418:   vchData.GridInfo(tRowCount).NetPriceSU = tRst.Fields("NetPriceSU").Value
1419:
1420:   vchData.GridInfo(tRowCount).AmtBeforeTax = tRst.Fields("AmtBeforeTax").Value
1421:
1422:
1424:   vchData.GridInfo(tRowCount).GSTIGST = tRst.Fields("GSTIGST").Value
1425:   vchData.GridInfo(tRowCount).GSTIGST_AMT = tRst.Fields("GSTIGST_AMT").Value

1426:
1427:   vchData.GridInfo(tRowCount).CessIGSTPer = tRst.Fields("CessIGSTPer").Value
1428:   vchData.GridInfo(tRowCount).CessIGSTAmt = tRst.Fields("CessIGSTAmt").Value
1429:
1430:   vchData.GridInfo(tRowCount).ACessIGSTPer = tRst.Fields("ACessIGSTPer").Value
1431:   vchData.GridInfo(tRowCount).ACessIGSTAmt = tRst.Fields("ACessIGSTAmt").Value
1432:
1433:   vchData.GridInfo(tRowCount).GSTCGST = tRst.Fields("GSTCGST").Value
1434:   vchData.GridInfo(tRowCount).GSTCGST_AMT = tRst.Fields("GSTCGST_AMT").Value
1435:
1436:
1437:   vchData.GridInfo(tRowCount).GSTSGST = tRst.Fields("GSTSGST").Value
1438:   vchData.GridInfo(tRowCount).GSTSGST_AMT = tRst.Fields("GSTSGST_AMT").Value
1439:
1440:
1441:   vchData.GridInfo(tRowCount).TaxType = tRst.Fields("TaxType").Value
1442:
1443:
1458:
1460:   vchData.GridInfo(tRowCount).TaxAmt = tRst.Fields("TaxAmt").Value
1461:
1462:
1463:   vchData.GridInfo(tRowCount).NetAmt = tRst.Fields("NetAmt").Value
1464:   vchData.GridInfo(tRowCount).HSNCode = tRst.Fields("HSNCode").Value
1465:
1466:   vchData.GridInfo(tRowCount).Saleman1 = tRst.Fields("Saleman1").Value
1467:   vchData.GridInfo(tRowCount).Saleman2 = tRst.Fields("Saleman2").Value
1468:   vchData.GridInfo(tRowCount).Saleman3 = tRst.Fields("Saleman3").Value
1469:   vchData.GridInfo(tRowCount).SalemanMode1 = tRst.Fields("SalemanMode1").Value
1470:   vchData.GridInfo(tRowCount).SalemanMode2 = tRst.Fields("SalemanMode2").Value
1471:   vchData.GridInfo(tRowCount).SalemanMode3 = tRst.Fields("SalemanMode3").Value
1472:   vchData.GridInfo(tRowCount).SalemanPer1 = tRst.Fields("SalemanPer1").Value
1473:   vchData.GridInfo(tRowCount).SalemanPer2 = tRst.Fields("SalemanPer2").Value
1474:   vchData.GridInfo(tRowCount).SalemanPer3 = tRst.Fields("SalemanPer3").Value
1475:   vchData.GridInfo(tRowCount).SalemanAmt1 = tRst.Fields("SalemanAmt1").Value
1476:   vchData.GridInfo(tRowCount).SalemanAmt2 = tRst.Fields("SalemanAmt2").Value
1477:   vchData.GridInfo(tRowCount).SalemanAmt3 = tRst.Fields("SalemanAmt3").Value

        ' The special-salesman flags complete the three salesman slots loaded above.
        vchData.GridInfo(tRowCount).SpcSalemanApplied1 = tRst.Fields("SpcSalemanApplied1").Value
        vchData.GridInfo(tRowCount).SpcSalemanApplied2 = tRst.Fields("SpcSalemanApplied2").Value
        vchData.GridInfo(tRowCount).SpcSalemanApplied3 = tRst.Fields("SpcSalemanApplied3").Value
        ' The *_MultiCurr amounts mirror the base-currency amounts loaded earlier and are copied
        ' without conversion.
        vchData.GridInfo(tRowCount).AmtBeforTax_MultiCurr = tRst.Fields("AmtBeforTax_MultiCurr").Value
        vchData.GridInfo(tRowCount).IGSTAmt_MultiCurr = tRst.Fields("IGSTAmt_MultiCurr").Value
        vchData.GridInfo(tRowCount).CessIGSTAmt_MultiCurr = tRst.Fields("CessIGSTAmt_MultiCurr").Value
        vchData.GridInfo(tRowCount).ACessIGSTAmt_MultiCurr = tRst.Fields("ACessIGSTAmt_MultiCurr").Value
        vchData.GridInfo(tRowCount).CGSTAmt_MultiCurr = tRst.Fields("CGSTAmt_MultiCurr").Value
        vchData.GridInfo(tRowCount).SGSTAmt_MultiCurr = tRst.Fields("SGSTAmt_MultiCurr").Value
        vchData.GridInfo(tRowCount).TaxAmt_MultiCurr = tRst.Fields("TaxAmt_MultiCurr").Value
        vchData.GridInfo(tRowCount).NetAmt_MultiCurr = tRst.Fields("NetAmt_MultiCurr").Value
        ' The row keeps its own currency code and rate as saved.
        vchData.GridInfo(tRowCount).CurrencyCode = tRst.Fields("CurrencyCode").Value
        vchData.GridInfo(tRowCount).CurrencyRate = tRst.Fields("CurrencyRate").Value
9500:   vchData.GridInfo(tRowCount).DiscountAccount1 = tRst.Fields("DiscountAccount1").Value
9501:   vchData.GridInfo(tRowCount).DiscountAccount2 = tRst.Fields("DiscountAccount2").Value
9502:   vchData.GridInfo(tRowCount).DiscountAccount3 = tRst.Fields("DiscountAccount3").Value
9503:   vchData.GridInfo(tRowCount).DiscountAccount4 = tRst.Fields("DiscountAccount4").Value
9504:   vchData.GridInfo(tRowCount).DiscountAccount5 = tRst.Fields("DiscountAccount5").Value
9505:   vchData.GridInfo(tRowCount).MarkupAccount1 = tRst.Fields("MarkupAccount1").Value
9506:   vchData.GridInfo(tRowCount).MarkupAccount2 = tRst.Fields("MarkupAccount2").Value
9507:   vchData.GridInfo(tRowCount).MarkupAccount3 = tRst.Fields("MarkupAccount3").Value
9508:   vchData.GridInfo(tRowCount).MarkupAccount4 = tRst.Fields("MarkupAccount4").Value
9509:   vchData.GridInfo(tRowCount).MarkupAccount5 = tRst.Fields("MarkupAccount5").Value
9510:   vchData.GridInfo(tRowCount).DiscountAmount1 = tRst.Fields("DiscountAmount1").Value
9511:   vchData.GridInfo(tRowCount).DiscountAmount2 = tRst.Fields("DiscountAmount2").Value
9512:   vchData.GridInfo(tRowCount).DiscountAmount3 = tRst.Fields("DiscountAmount3").Value
9513:   vchData.GridInfo(tRowCount).DiscountAmount4 = tRst.Fields("DiscountAmount4").Value
9514:   vchData.GridInfo(tRowCount).DiscountAmount5 = tRst.Fields("DiscountAmount5").Value
9515:   vchData.GridInfo(tRowCount).MarkupAmount1 = tRst.Fields("MarkupAmount1").Value
9516:   vchData.GridInfo(tRowCount).MarkupAmount2 = tRst.Fields("MarkupAmount2").Value
9517:   vchData.GridInfo(tRowCount).MarkupAmount3 = tRst.Fields("MarkupAmount3").Value
9518:   vchData.GridInfo(tRowCount).MarkupAmount4 = tRst.Fields("MarkupAmount4").Value
9519:   vchData.GridInfo(tRowCount).MarkupAmount5 = tRst.Fields("MarkupAmount5").Value

9520:   vchData.GridInfo(tRowCount).ItemOrginalTaxCategory_IGST = tRst.Fields("ItemOrginalTaxCategory_IGST").Value
9521:   vchData.GridInfo(tRowCount).ItemOrginalTaxCategory_CGST = tRst.Fields("ItemOrginalTaxCategory_CGST").Value
9522:   vchData.GridInfo(tRowCount).ItemOrginalTaxCategory_SGST = tRst.Fields("ItemOrginalTaxCategory_SGST").Value


9523:   vchData.GridInfo(tRowCount).AccPostTax_IGST = tRst.Fields("AccPostTax_IGST").Value
9524:   vchData.GridInfo(tRowCount).AccPostTax_CGST = tRst.Fields("AccPostTax_CGST").Value
9525:   vchData.GridInfo(tRowCount).AccPostTax_SGST = tRst.Fields("AccPostTax_SGST").Value
        ' The cess and additional-cess taxable posting names follow the IGST, CGST and SGST
        ' posting values loaded above.
        vchData.GridInfo(tRowCount).AccPostTaxableNameCess = tRst.Fields("AccPostTaxableNameCess").Value
        vchData.GridInfo(tRowCount).AccPostTaxableNameACess = tRst.Fields("AccPostTaxableNameACess").Value
        vchData.GridInfo(tRowCount).ItemAfterBSundryAdjustment = tRst.Fields("ItemAfterBSundryAdjustment").Value
9526:   vchData.GridInfo(tRowCount).ItemCostPriceBSundryAdjustment = tRst.Fields("ItemCostPriceBSundryAdjustment").Value
9527:   vchData.GridInfo(tRowCount).ItemMultiPriceLst = tRst.Fields("ItemMultiPriceLst").Value
9528:   vchData.GridInfo(tRowCount).MainQtyPlusFreeQty = tRst.Fields("MainQtyPlusFreeQty").Value
9529:   vchData.GridInfo(tRowCount).AltQtyPlusFreeQty = tRst.Fields("AltQtyPlusFreeQty").Value
9530:   vchData.GridInfo(tRowCount).SubQtyPlusFreeQty = tRst.Fields("SubQtyPlusFreeQty").Value
        ' The Bill* quantities and free quantities are loaded alongside the ordinary ones, which
        ' were read earlier from MainQty, AltQty, SubQty and FreeMU, FreeAU and FreeSU.
        vchData.GridInfo(tRowCount).BillMainQty = tRst.Fields("BillMainQty").Value
        vchData.GridInfo(tRowCount).BillAltQty = tRst.Fields("BillAltQty").Value
        vchData.GridInfo(tRowCount).BillSubQty = tRst.Fields("BillSubQty").Value
        vchData.GridInfo(tRowCount).BillFreeMU = tRst.Fields("BillFreeMU").Value
        vchData.GridInfo(tRowCount).BillFreeAU = tRst.Fields("BillFreeAU").Value
        vchData.GridInfo(tRowCount).BillFreeSU = tRst.Fields("BillFreeSU").Value
        ' These three field names differ from their columns: BillMainPlusFree reads
        ' BillMainPlusFreeMU, BillAltPlusFree reads BillAltPlusFreeAU and BillSubPlusFree reads
        ' BillSubPlusFreeSU.
        vchData.GridInfo(tRowCount).BillMainPlusFree = tRst.Fields("BillMainPlusFreeMU").Value
        vchData.GridInfo(tRowCount).BillAltPlusFree = tRst.Fields("BillAltPlusFreeAU").Value
        vchData.GridInfo(tRowCount).BillSubPlusFree = tRst.Fields("BillSubPlusFreeSU").Value
        vchData.GridInfo(tRowCount).ItemCostPriceBSundryAdjustment = tRst.Fields("ItemCostPriceBSundryAdjustment").Value
        ' The three notional fields are set together, and only when NotionalPer was saved;
        ' otherwise all three keep their existing values.
        If Not IsDBNull(tRst.Fields("NotionalPer").Value) Then
            vchData.GridInfo(tRowCount).NotionalPer = tRst.Fields("NotionalPer").Value
            vchData.GridInfo(tRowCount).NotionalCalculateOn = tRst.Fields("NotionalCalculateOn").Value
            vchData.GridInfo(tRowCount).NotionalAmt = tRst.Fields("NotionalAmt").Value
        End If
        ' The reference group is read here, followed by its credit days.
        vchData.GridInfo(tRowCount).GrdTag_RefGrp = tRst.Fields("GrdTag_RefGrp").Value
9532:   vchData.GridInfo(tRowCount).GrdTag_RefGrpCreditDays = tRst.Fields("GrdTag_RefGrpCreditDays").Value
        ' After the last row, tRowCount is one past the last Srno loaded, because the next pass
        ' would reset it from Srno.
        tRowCount = tRowCount + 1
        ' Advancing here ends the loop once every selected tran2 row has been copied.
        tRst.MoveNext()
    Loop
    ' tRst and the last bin recordset are closed here. The handler below is reached only through the error jump.
    tRst.Close()
    ' The bin recordset is open only if at least one tran2 row was processed, so with no rows this
    ' check skips the Close.
    If tRstVchMCBin.State = ObjectStateEnum.adStateOpen Then tRstVchMCBin.Close()


    Exit Sub
ErrLoadDataFromInsertGrid:
    ' The message shows the error text with Err.Erl as its title. Erl reports the most recent
    ' numeric statement label reached, so a failure on an unlabelled statement shows the label
    ' before it, and 0 if no label was reached yet.
    MsgBox(Err.Description, , Err.Erl)
End Sub

End Class
