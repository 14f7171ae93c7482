' Rebuilds the in-memory item grid of an inventory voucher, held in vchData.GridInfo, from working
' tables filtered by the form's FormID. Each line comes from tran2, its additional-field sets from
' AddFldInfo, and its per-location split from VchBinItem. Passing a row index below 1000 refreshes
' that one slot; the default of 1000 clears both grid arrays and reloads every line in SrNo order.
' The slot index is the tran2 SrNo, but VchBinItem rows are matched on SrNo + 1 and the slot's own
' SrNo is stored one-based. Each bin entry is fully filled before the Get*Details helpers receive
' it, and any error ends the load with a message box, keeping the slots filled so far.
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO
Imports GALRAZO.NewMasterService
Imports ADODB

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because rowIndex is ByRef, the caller's variable is overwritten with the SrNo of each tran2
    ''' row read, so after a load it holds the last SrNo seen. If no row matched, it keeps the value
    ''' passed in. The value 1000 acts as the switch between single-row and full reload. It matches
    ''' the 0..999 bound given to the grid arrays, so no real row index can collide with it.
    ''' </summary>
    Private Sub CvsetLoadDataFromInsertGrid(Optional ByRef rowIndex As Integer = 1000)
        ' All four recordsets use client-side cursors, so each result is fetched in full and can
        ' be walked with EOF/MoveNext after the query call returns.
        Dim TmpRs As New ADODB.Recordset
        Try
        TmpRs.CursorLocation = CursorLocationEnum.adUseClient
        Dim TmpRsAddFld As New ADODB.Recordset
        TmpRsAddFld.CursorLocation = CursorLocationEnum.adUseClient
        Dim TmpBinItemMCRs As New ADODB.Recordset
        TmpBinItemMCRs.CursorLocation = CursorLocationEnum.adUseClient
        Dim rssql As New ADODB.Recordset
        rssql.CursorLocation = CursorLocationEnum.adUseClient

        Dim sqlQuery As String
        Dim rowStart As Integer
        Dim AddFldcount As Integer
        Dim BinItemStart As Integer
        ' Receives item master details only when a tran2 row has no stored stock-balance flag and
        ' the item has to be looked up.
        Dim UdtMItem As GALRAZO.NewMasterService.udtMasterItem

        ' Single-row mode leaves every other slot of vchData.GridInfo untouched and overwrites
        ' only the slot whose index equals the row's SrNo. If tran2 has no row with that SrNo, the
        ' loop below never runs and nothing changes.
        If rowIndex < 1000 Then

            ' FormID is quoted with doubled single quotes before being placed in the SQL text.
            ' rowIndex is an Integer, so it is concatenated as a bare number.
            sqlQuery = "SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and  Srno = " & rowIndex
            TmpRs = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
            ' The loop below closes this recordset and reruns the same AddFldInfo query for each
            ' row it reads, so the result fetched here is replaced before it is used.
            If VchSer.AddFld = True Then
                sqlQuery = "SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridRowIndex = " & rowIndex
                TmpRsAddFld = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
            End If
            ' rowStart is reassigned from the row's SrNo inside the loop, so this value matters
            ' only if the loop body is entered.
            rowStart = rowIndex
        Else

            ' Setting the array to Nothing before ReDim Preserve discards all existing slots. The
            ' grid therefore restarts with 1000 default-valued entries, indexes 0 to 999, instead
            ' of keeping data from an earlier load.
            vchData.GridInfo = Nothing
            ReDim Preserve vchData.GridInfo(999)

            ' The work-order array is cleared and resized the same way, but nothing in this method
            ' fills it. After a full reload it holds only default entries until other code writes
            ' to it.
            vchData.GridInfoWorkOrder = Nothing
            ReDim Preserve vchData.GridInfoWorkOrder(999)

            ' In full mode rowStart also comes from each row's SrNo in the loop, so gaps in SrNo
            ' leave the matching slots at their defaults rather than packing rows together.
            rowStart = 0

            ' The filter SrNo < 1000 keeps every row index inside the 0..999 bound set just above.
            ' A row numbered 1000 or more would otherwise write past the end of GridInfo.
            sqlQuery = "SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and  SrNo < 1000 order by SrNo"
            TmpRs = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
        End If

        ' This counter is set here but nothing below reads it.
        AddFldcount = 1
        Do While Not TmpRs.EOF
            ' The tran2 SrNo is zero-based and is used directly as the GridInfo index. For
            ' example, the first grid line is stored in tran2 with SrNo 0 and lands in
            ' GridInfo(0).
            rowIndex = TmpRs.Fields("Srno").Value

            rowStart = rowIndex
            ' BinItemStart first counts the additional-field entries for this row and is then
            ' reset to count bin entries, so each sub-array starts at index 0.
            BinItemStart = 0

            ' The AddFldInfo lookup happens only when the voucher series has additional fields
            ' enabled. Otherwise udtAddFieldMultiple.Info keeps whatever the slot held, which
            ' after a full reload is the default.
            If VchSer.AddFld = True Then
                ' The previous row's recordset must be closed before the variable is reassigned to
                ' a new query result.
                If TmpRsAddFld.State = ObjectStateEnum.adStateOpen Then TmpRsAddFld.Close()

                sqlQuery = "SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridRowIndex = " & rowIndex
                ' AddFldInfo matches on the same zero-based index as tran2 (GridRowIndex = SrNo).
                ' VchBinItem, queried further down, uses the one-based number instead.
                TmpRsAddFld = C_EQ.RunTmpSqlQueryReturn(sqlQuery, 1)

                ' If the row has no AddFldInfo records, the Info array is not resized. In
                ' single-row mode it then keeps any entries it already had for that slot.
                Do While Not TmpRsAddFld.EOF

                    ' ReDim Preserve grows the array by one element per record, keeping earlier
                    ' entries. Three records give Info indexes 0, 1 and 2.
                    ReDim Preserve vchData.GridInfo(rowStart).udtAddFieldMultiple.Info(BinItemStart)

                    vchData.GridInfo(rowStart).udtAddFieldMultiple.Info(BinItemStart).AddfldNumber1 = TmpRsAddFld.Fields("AddFld1").Value
                    vchData.GridInfo(rowStart).udtAddFieldMultiple.Info(BinItemStart).AddfldNumber2 = TmpRsAddFld.Fields("AddFld2").Value
                    vchData.GridInfo(rowStart).udtAddFieldMultiple.Info(BinItemStart).AddfldNumber3 = TmpRsAddFld.Fields("AddFld3").Value
                    ' Each additional-field set carries three values plus the CopyToResult flag,
                    ' copied unchanged from the record.
                    vchData.GridInfo(rowStart).udtAddFieldMultiple.Info(BinItemStart).CopyToResult = TmpRsAddFld.Fields("CopyToResult").Value

                    BinItemStart = BinItemStart + 1
                    TmpRsAddFld.MoveNext()

                Loop
            End If

            ' The State check lets this close run safely even when the AddFld branch above never
            ' opened the recordset.
            If TmpRsAddFld.State = ObjectStateEnum.adStateOpen Then TmpRsAddFld.Close()

            ' VchBinItem numbers grid lines from 1, so the zero-based slot index is shifted up by
            ' one. The line in GridInfo(0) reads its bin entries from GridSrNo = 1.
            sqlQuery = "SELECT *  FROM  VchBinItem  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridSrNo = " & rowStart + 1
            TmpBinItemMCRs = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)

            ' This reset matters when additional fields were loaded above, because BinItemStart
            ' then points past the last Info entry.
            BinItemStart = 0

            Do While Not TmpBinItemMCRs.EOF

                ' The bin array grows before the voucher-type check. For a type that matches
                ' neither branch below, the slot still gains a default-valued entry for each
                ' VchBinItem record.
                ReDim Preserve vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart)

                ' These voucher types store bin quantities and amounts with a negative sign, so
                ' each value v1 to v6 is multiplied by -1 to show it as positive. Some types
                ' appear more than once in this condition, which does not change the outcome.
                If InventryVchtype = EntryType.DeliveryChallan Or InventryVchtype = EntryType.Learning_DailyActivity Or InventryVchtype = EntryType.Learning_Performance Or InventryVchtype = EntryType.Material_Issue Or InventryVchtype = EntryType.Issues_of_Goods _
                Or InventryVchtype = EntryType.Purchase_Return Or InventryVchtype = EntryType.Sales_Return Or InventryVchtype = EntryType.Learning_DailyActivity Or InventryVchtype = EntryType.Learning_Performance Or InventryVchtype = EntryType.Material_Issue Or InventryVchtype = EntryType.Issues_of_Goods _
                Or InventryVchtype = EntryType.Sales_Invoice Or InventryVchtype = EntryType.Purchase_Invoice Then

                    ' SrNo and GridSrNo are copied as stored. GridSrNo therefore holds the
                    ' one-based line number, not the slot index.
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).SrNo = TmpBinItemMCRs.Fields("SrNo").Value
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).GridSrNo = TmpBinItemMCRs.Fields("GridSrNo").Value
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).MCCode = TmpBinItemMCRs.Fields("MasterCode1").Value
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin = TmpBinItemMCRs.Fields("MasterCode2").Value
                    ' When no separate target bin was saved, the target falls back to the source
                    ' bin taken from MasterCode2 just above. That is why Bin must be assigned
                    ' first.
                    If Not IsDBNull(TmpBinItemMCRs.Fields("TargetBin").Value) Then
                        vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).TargetBin = TmpBinItemMCRs.Fields("TargetBin").Value
                    Else
                        vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).TargetBin = vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin
                    End If
                    ' For example, a stored v1 of -5 for a sales invoice becomes MainQty 5,
                    ' formatted with the configured quantity decimals. Alternate and sub
                    ' quantities use their own decimal settings, while amounts use 2 decimals.
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).MainQty = KPCurrencyFormat(TmpBinItemMCRs.Fields("v1").Value * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).AltQty = KPCurrencyFormat(TmpBinItemMCRs.Fields("v2").Value * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).SubQty = KPCurrencyFormat(TmpBinItemMCRs.Fields("v3").Value * -1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Amount = KPCurrencyFormat(TmpBinItemMCRs.Fields("v4").Value * -1, 2)
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Discount = KPCurrencyFormat(TmpBinItemMCRs.Fields("v5").Value * -1, 2)
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).NetAmt = KPCurrencyFormat(TmpBinItemMCRs.Fields("v6").Value * -1, 2)

                    ' Each helper receives the slot index, the bin entry just filled, and that
                    ' entry's bin code. They run only after all fields of the entry are set.
                    GetSerialNumberDetails(rowStart, vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart), vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin)
                    GetMRPWiseDetails(rowStart, vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart), vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin)
                    GetParameterDetails(rowStart, vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart), vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin)
                    GetBatchDetails(rowStart, vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart), vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin)
                    GetLabourDetails(rowStart, vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart), vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin)
                    ' The job-id lookup is the one detail call that does not take the bin code.
                    GetJobIdDetails(rowStart, vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart))
                    ' The two bundle conditions exclude each other on MaintainUID. When bundles
                    ' are enabled, exactly one of the two bundle loaders runs; when they are
                    ' disabled, neither does.
                    If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then
                        GetBundleUIDDetails(rowStart, vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart), vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin)
                    End If
                    If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then
                        GetBundleDetails(rowStart, vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart), vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin)
                    End If
                ElseIf InventryVchtype = EntryType.Receipt_of_Goods Or InventryVchtype = EntryType.Inward_Gate _
                Or InventryVchtype = EntryType.Production_Entry Or InventryVchtype = EntryType.Material_Receipt Or InventryVchtype = 39 Or InventryVchtype = EntryType.Return_From_Customer Or InventryVchtype = EntryType.Material_Receipt_Against_MI _
                Or InventryVchtype = EntryType.Delivery_Note Or InventryVchtype = EntryType.Production_Entry_Against_Order Then
                    ' For these voucher types, including type value 39, the bin values are stored
                    ' with their display sign. The fields are copied exactly as in the branch
                    ' above, only without the sign flip.
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).SrNo = TmpBinItemMCRs.Fields("SrNo").Value
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).GridSrNo = TmpBinItemMCRs.Fields("GridSrNo").Value
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).MCCode = TmpBinItemMCRs.Fields("MasterCode1").Value
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin = TmpBinItemMCRs.Fields("MasterCode2").Value
                    If Not IsDBNull(TmpBinItemMCRs.Fields("TargetBin").Value) Then
                        vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).TargetBin = TmpBinItemMCRs.Fields("TargetBin").Value
                    Else
                        vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).TargetBin = vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin
                    End If
                    ' For example, a stored v1 of 5 for a goods receipt stays 5, formatted with
                    ' the configured quantity decimals.
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).MainQty = KPCurrencyFormat(TmpBinItemMCRs.Fields("v1").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).AltQty = KPCurrencyFormat(TmpBinItemMCRs.Fields("v2").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).SubQty = KPCurrencyFormat(TmpBinItemMCRs.Fields("v3").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Amount = KPCurrencyFormat(TmpBinItemMCRs.Fields("v4").Value, 2)
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Discount = KPCurrencyFormat(TmpBinItemMCRs.Fields("v5").Value, 2)
                    vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).NetAmt = KPCurrencyFormat(TmpBinItemMCRs.Fields("v6").Value, 2)

                    ' The same sequence of detail loaders runs as in the first branch, with the
                    ' same order and arguments.
                    GetSerialNumberDetails(rowStart, vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart), vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin)
                    GetMRPWiseDetails(rowStart, vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart), vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin)
                    GetParameterDetails(rowStart, vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart), vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin)
                    GetBatchDetails(rowStart, vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart), vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin)
                    GetLabourDetails(rowStart, vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart), vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin)
                    GetJobIdDetails(rowStart, vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart))
                    ' The same mutually exclusive bundle choice applies here, driven by the
                    ' EnableBundle and MaintainUID settings.
                    If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then
                        GetBundleUIDDetails(rowStart, vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart), vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin)
                    End If
                    If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then
                        GetBundleDetails(rowStart, vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart), vchData.GridInfo(rowStart).udtVchItemMCBinRef(BinItemStart).Bin)
                    End If
                End If

                BinItemStart = BinItemStart + 1
                TmpBinItemMCRs.MoveNext()
            Loop
            ' This closes the bin recordset before the next row reassigns the variable. The State
            ' check covers a result that was never opened.
            If TmpBinItemMCRs.State = ObjectStateEnum.adStateOpen Then TmpBinItemMCRs.Close()

            ' The slot's SrNo is stored one-based. A tran2 row with SrNo 0 gives GridInfo(0).SrNo
            ' = 1, matching the GridSrNo used for its bin entries.
            vchData.GridInfo(rowStart).SrNo = TmpRs.Fields("SrNo").Value + 1

            ' Fields guarded with IsDBNull keep the slot's previous value when the column is NULL.
            ' Unguarded assignments further down copy the column directly.
            If Not IsDBNull(TmpRs.Fields("TranType").Value) Then vchData.GridInfo(rowStart).TranType = TmpRs.Fields("TranType").Value
            If Not IsDBNull(TmpRs.Fields("SeriesCode").Value) Then vchData.GridInfo(rowStart).SeriesCode = TmpRs.Fields("SeriesCode").Value

            If Not IsDBNull(TmpRs.Fields("ItemCode").Value) Then vchData.GridInfo(rowStart).ItemCode = TmpRs.Fields("ItemCode").Value
            ' A NULL stock-balance flag is filled from the item master. The lookup uses the row's
            ' item code and price list together with the voucher's party, type and date.
            If IsDBNull(TmpRs.Fields("ItemMaintainStkBalance").Value) Then
                ' Only MaintainStk is taken from the looked-up item record.
                UdtMItem = LoadItemInfo_Vch(TmpRs.Fields("ItemCode").Value, "", True, vchData.Party, vchData.VchType, vchData.VchDate, TmpRs.Fields("ItemMultiPriceLst").Value, False, 0, False, False, 201, "", "", "", 1)
                vchData.GridInfo(rowStart).ItemMaintainStkBalance = UdtMItem.MaintainStk
            Else
                vchData.GridInfo(rowStart).ItemMaintainStkBalance = TmpRs.Fields("ItemMaintainStkBalance").Value
            End If
1214:       vchData.GridInfo(rowStart).VchType = vchData.VchType
            ' A NULL line date falls back to the voucher header date, so every loaded line ends up
            ' with a date.
            If Not IsDBNull(TmpRs.Fields("VchDate").Value) Then
1215:           vchData.GridInfo(rowStart).VchDate = TmpRs.Fields("VchDate").Value
            Else
                vchData.GridInfo(rowStart).VchDate = vchData.VchDate
            End If

            ' A NULL dual date also falls back to the header date, not to any separate dual date.
            If Not IsDBNull(TmpRs.Fields("VchDualDate").Value) Then
                vchData.GridInfo(rowStart).VchDualDate = TmpRs.Fields("VchDualDate").Value
            Else
                vchData.GridInfo(rowStart).VchDualDate = vchData.VchDate
            End If

1216:       vchData.GridInfo(rowStart).VchCode = vchData.VchCode
            ' A NULL voucher number falls back to the number currently shown in the voucher number
            ' box.
            If Not IsDBNull(TmpRs.Fields("Vchno").Value) Then
1217:           vchData.GridInfo(rowStart).Vchno = TmpRs.Fields("Vchno").Value
            Else
                ' This reads the form control at load time. The form's voucher number must
                ' therefore be populated before the method runs.
                vchData.GridInfo(rowStart).Vchno = txtVchNo.TextBox1.Text
            End If

            ' RecType is set only for this combination of mode text and voucher type.
            If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = EntryType.DeliveryChallan Then
                vchData.GridInfo(rowStart).RecType = RecType.RCType
            End If

            ' Each of the four checks needs both the mode text and the voucher type to match. When
            ' none of the four matches, RecType keeps whatever the slot already held.
            If txtMode.TextBox1.Text = "Challan Reversal" And (InventryVchtype = EntryType.Material_Receipt Or InventryVchtype = 39) Then
                vchData.GridInfo(rowStart).RecType = RecType.RCType
            End If

            ' Receipt of goods against a challan uses PRType, while the matching delivery-challan
            ' case above uses RCType.
            If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = EntryType.Receipt_of_Goods Then
                vchData.GridInfo(rowStart).RecType = RecType.PRType
            End If

            If txtMode.TextBox1.Text = "Challan Reversal" And InventryVchtype = EntryType.Purchase_Return Then
                vchData.GridInfo(rowStart).RecType = RecType.PRType
            End If

            ' Unit codes are copied directly. The matching display names are resolved below from
            ' the same codes through C_MS.MasterCode2Name.
            vchData.GridInfo(rowStart).MainUnit = TmpRs.Fields("MainUnit").Value
            vchData.GridInfo(rowStart).AltUnit = TmpRs.Fields("AltUnit").Value
            vchData.GridInfo(rowStart).SubUnit = TmpRs.Fields("SubUnit").Value
            If Not IsDBNull(TmpRs.Fields("ItemName").Value) Then vchData.GridInfo(rowStart).ItemName = TmpRs.Fields("ItemName").Value
            If Not IsDBNull(TmpRs.Fields("MCName").Value) Then vchData.GridInfo(rowStart).MatCentName = TmpRs.Fields("MCName").Value
            ' The unit, posting-account and per-unit names are looked up again from their codes on
            ' every load rather than read from tran2.
            vchData.GridInfo(rowStart).MainUnitName = C_MS.MasterCode2Name(TmpRs.Fields("MainUnit").Value)
            vchData.GridInfo(rowStart).AltUnitName = C_MS.MasterCode2Name(TmpRs.Fields("AltUnit").Value)
            vchData.GridInfo(rowStart).SubUnitName = C_MS.MasterCode2Name(TmpRs.Fields("SubUnit").Value)
            vchData.GridInfo(rowStart).AccPostName_name = C_MS.MasterCode2Name(TmpRs.Fields("AccPostName").Value)
            If Not IsDBNull(TmpRs.Fields("ItemSrno").Value) Then vchData.GridInfo(rowStart).ItemSerialNo = TmpRs.Fields("ItemSrno").Value
            ' The free-quantity unit name always mirrors the main unit name, whatever unit code is
            ' stored in FreeUnit.
            vchData.GridInfo(rowStart).FreeUnitName = vchData.GridInfo(rowStart).MainUnitName
            vchData.GridInfo(rowStart).PerUnitSelectionName = C_MS.MasterCode2Name(TmpRs.Fields("PerUnitSelection").Value)
            ' The tag-unit name is resolved only when a tag unit is stored, so a NULL leaves the
            ' previous name in the slot.
            If Not IsDBNull(TmpRs.Fields("GrdTag_Unit").Value) Then vchData.GridInfo(rowStart).GrdTag_UnitName = C_MS.MasterCode2Name(TmpRs.Fields("GrdTag_Unit").Value)

            vchData.GridInfo(rowStart).AccPostName = TmpRs.Fields("AccPostName").Value
            ' Both branches take the same column, so RatePerUnit comes from ListPriceAllUnit
            ' whether or not UnitSelection is NULL.
            If Not IsDBNull(TmpRs.Fields("UnitSelection").Value) Then
                vchData.GridInfo(rowStart).RatePerUnit = TmpRs.Fields("ListPriceAllUnit").Value
            Else
                vchData.GridInfo(rowStart).RatePerUnit = TmpRs.Fields("ListPriceAllUnit").Value
            End If
            vchData.GridInfo(rowStart).PerUnitSelection = TmpRs.Fields("PerUnitSelection").Value

            ' A NULL free unit falls back to the row's tag unit code.
            If Not IsDBNull(TmpRs.Fields("FreeUnit").Value) Then
                vchData.GridInfo(rowStart).FreeUnit = TmpRs.Fields("FreeUnit").Value
            Else
                vchData.GridInfo(rowStart).FreeUnit = TmpRs.Fields("GrdTag_Unit").Value
            End If
            ' The tag unit code is guarded by IsDBNull, but the FreeUnit fallback above copies it
            ' before this check.
            If Not IsDBNull(TmpRs.Fields("GrdTag_Unit").Value) Then vchData.GridInfo(rowStart).GrdTag_Unit = TmpRs.Fields("GrdTag_Unit").Value
            vchData.GridInfo(rowStart).ItemCostPriceBSundryAdjustment = TmpRs.Fields("ItemCostPriceBSundryAdjustment").Value
            vchData.GridInfo(rowStart).ItemAlias = TmpRs.Fields("ItemAlias").Value
            If Not IsDBNull(TmpRs.Fields("AliasSelected").Value) Then vchData.GridInfo(rowStart).ItemAliasName = TmpRs.Fields("AliasSelected").Value
            ' Price category, discount structure and markup structure are copied as stored, with
            ' no lookup.
            vchData.GridInfo(rowStart).ItemPriceCategory = TmpRs.Fields("ItemPriceCategory").Value
1223:       vchData.GridInfo(rowStart).ItemDisStrature = TmpRs.Fields("ItemDisStrature").Value
1224:       vchData.GridInfo(rowStart).ItemMarkStrature = TmpRs.Fields("ItemMarkStrature").Value
1256:       vchData.GridInfo(rowStart).AddFld1 = TmpRs.Fields("AddFld1").Value
1257:       vchData.GridInfo(rowStart).AddFld2 = TmpRs.Fields("AddFld2").Value
1258:       vchData.GridInfo(rowStart).AddFld3 = TmpRs.Fields("AddFld3").Value
1261:       vchData.GridInfo(rowStart).ItemMRP = TmpRs.Fields("ItemMRP").Value
1266:       vchData.GridInfo(rowStart).MainQty = TmpRs.Fields("MainQty").Value
1270:       vchData.GridInfo(rowStart).FreeMU = TmpRs.Fields("FreeMU").Value
1271:       vchData.GridInfo(rowStart).ListPriceMU = TmpRs.Fields("ListPriceMU").Value
1273:       vchData.GridInfo(rowStart).ConFAU = TmpRs.Fields("ConFAU").Value
1276:       vchData.GridInfo(rowStart).ConFTypeAU = TmpRs.Fields("ConFTypeAU").Value
1286:       vchData.GridInfo(rowStart).AltQty = TmpRs.Fields("AltQty").Value
1288:       vchData.GridInfo(rowStart).FreeAU = TmpRs.Fields("FreeAU").Value
1289:       vchData.GridInfo(rowStart).ListPriceAU = TmpRs.Fields("ListPriceAU").Value
1292:       vchData.GridInfo(rowStart).ConFSU = TmpRs.Fields("ConFSU").Value
            ' Conversion factors and conversion types for the alternate and sub units come
            ' straight from the row. Nothing here recalculates quantities from them.
            vchData.GridInfo(rowStart).ConFTypeSU = TmpRs.Fields("ConFTypeSU").Value

1303:       vchData.GridInfo(rowStart).SubQty = TmpRs.Fields("SubQty").Value
1305:       vchData.GridInfo(rowStart).FreeSU = TmpRs.Fields("FreeSU").Value
1306:       vchData.GridInfo(rowStart).ListPriceSU = TmpRs.Fields("ListPriceSU").Value
1308:       vchData.GridInfo(rowStart).ListPriceAllUnit = TmpRs.Fields("ListPriceAllUnit").Value
1311:       vchData.GridInfo(rowStart).BCN = TmpRs.Fields("BCN").Value

1312:       vchData.GridInfo(rowStart).Para1 = C_MS.MasterParameterCode2Name(TmpRs.Fields("Para1").Value)
1313:       vchData.GridInfo(rowStart).Para2 = C_MS.MasterParameterCode2Name(TmpRs.Fields("Para2").Value)
1314:       vchData.GridInfo(rowStart).Para3 = C_MS.MasterParameterCode2Name(TmpRs.Fields("Para3").Value)
1315:       vchData.GridInfo(rowStart).Para4 = C_MS.MasterParameterCode2Name(TmpRs.Fields("Para4").Value)
1316:       vchData.GridInfo(rowStart).Para5 = C_MS.MasterParameterCode2Name(TmpRs.Fields("Para5").Value)

1318:       If InventryVchtype <> EntryType.Production_Entry Then
                ' When the material-centre box is visible, the header value wins over the stored
                ' row value. Production entries take the header party instead of the header
                ' material centre.
                If txtMatCent.Visible = True Then
                    vchData.GridInfo(rowStart).MatCentCode = vchData.MatCent
                Else
                    vchData.GridInfo(rowStart).MatCentCode = TmpRs.Fields("MatCentCode").Value
                End If
            Else
                ' In a production entry the visible material-centre box maps each line to
                ' vchData.Party.
                If txtMatCent.Visible = True Then
                    vchData.GridInfo(rowStart).MatCentCode = vchData.Party
                Else
                    vchData.GridInfo(rowStart).MatCentCode = TmpRs.Fields("MatCentCode").Value
                End If
            End If
            ' The free quantity is copied directly, while the per-unit free fields are loaded
            ' separately from their own columns.
            vchData.GridInfo(rowStart).FreeQty = TmpRs.Fields("FreeQty").Value
1335:       vchData.GridInfo(rowStart).Desc1 = TmpRs.Fields("Desc1").Value
1336:       vchData.GridInfo(rowStart).Desc2 = TmpRs.Fields("Desc2").Value
1337:       vchData.GridInfo(rowStart).Desc3 = TmpRs.Fields("Desc3").Value
1346:       vchData.GridInfo(rowStart).Desc4 = TmpRs.Fields("Desc4").Value
1347:       vchData.GridInfo(rowStart).Desc5 = TmpRs.Fields("Desc5").Value
1348:       vchData.GridInfo(rowStart).Desc6 = TmpRs.Fields("Desc6").Value
1349:       vchData.GridInfo(rowStart).Desc7 = TmpRs.Fields("Desc7").Value
1350:       vchData.GridInfo(rowStart).Desc8 = TmpRs.Fields("Desc8").Value
1351:       vchData.GridInfo(rowStart).Desc9 = TmpRs.Fields("Desc9").Value
1352:       vchData.GridInfo(rowStart).Desc10 = TmpRs.Fields("Desc10").Value
1355:       vchData.GridInfo(rowStart).Desc11 = TmpRs.Fields("Desc11").Value
1356:       vchData.GridInfo(rowStart).Desc12 = TmpRs.Fields("Desc12").Value
1357:       vchData.GridInfo(rowStart).Desc13 = TmpRs.Fields("Desc13").Value
1358:       vchData.GridInfo(rowStart).Desc14 = TmpRs.Fields("Desc14").Value
1359:       vchData.GridInfo(rowStart).Desc15 = TmpRs.Fields("Desc15").Value
1360:       vchData.GridInfo(rowStart).Desc16 = TmpRs.Fields("Desc16").Value
1361:       vchData.GridInfo(rowStart).Desc17 = TmpRs.Fields("Desc17").Value
1362:       vchData.GridInfo(rowStart).Desc18 = TmpRs.Fields("Desc18").Value
1363:       vchData.GridInfo(rowStart).Desc19 = TmpRs.Fields("Desc19").Value
1364:       vchData.GridInfo(rowStart).Desc20 = TmpRs.Fields("Desc20").Value

1368:       vchData.GridInfo(rowStart).NetAmt = TmpRs.Fields("NetAmt").Value
1369:       vchData.GridInfo(rowStart).Amount = TmpRs.Fields("Amount").Value

1370:       vchData.GridInfo(rowStart).IGSTPer = TmpRs.Fields("IGSTPer").Value
1371:       vchData.GridInfo(rowStart).CGSTPer = TmpRs.Fields("CGSTPer").Value
1372:       vchData.GridInfo(rowStart).SGSTPer = TmpRs.Fields("SGSTPer").Value
1374:       vchData.GridInfo(rowStart).IGSTAmt = TmpRs.Fields("IGSTAmt").Value

1375:       vchData.GridInfo(rowStart).CGSTAmt = TmpRs.Fields("CGSTAmt").Value
1376:       vchData.GridInfo(rowStart).SGSTAmt = TmpRs.Fields("SGSTAmt").Value

1379:       vchData.GridInfo(rowStart).ListPriceMU = TmpRs.Fields("ListPriceMU").Value
1380:       vchData.GridInfo(rowStart).Discount1 = TmpRs.Fields("Discount1").Value
1381:       vchData.GridInfo(rowStart).DisAmt1 = TmpRs.Fields("DisAmt1").Value
1382:       vchData.GridInfo(rowStart).Discount2 = TmpRs.Fields("Discount2").Value
1383:       vchData.GridInfo(rowStart).DisAmt2 = TmpRs.Fields("DisAmt2").Value
1384:       vchData.GridInfo(rowStart).Discount3 = TmpRs.Fields("Discount3").Value
1385:       vchData.GridInfo(rowStart).DisAmt3 = TmpRs.Fields("DisAmt3").Value
1386:       vchData.GridInfo(rowStart).Discount4 = TmpRs.Fields("Discount4").Value
1387:       vchData.GridInfo(rowStart).DisAmt4 = TmpRs.Fields("DisAmt4").Value
1388:       If Not IsDBNull(TmpRs.Fields("Discount5").Value) Then vchData.GridInfo(rowStart).Discount5 = TmpRs.Fields("Discount5").Value
1389:       vchData.GridInfo(rowStart).DisAmt5 = TmpRs.Fields("DisAmt5").Value

1390:       vchData.GridInfo(rowStart).TotalDiscount = TmpRs.Fields("TotalDiscount").Value
1391:       vchData.GridInfo(rowStart).AfterDiscount = TmpRs.Fields("AfterDiscount").Value
1399:       vchData.GridInfo(rowStart).Markup1 = TmpRs.Fields("Markup1").Value
1400:       vchData.GridInfo(rowStart).Markamt1 = TmpRs.Fields("Markamt1").Value
1401:       vchData.GridInfo(rowStart).Markup2 = TmpRs.Fields("Markup2").Value
1402:       vchData.GridInfo(rowStart).Markamt2 = TmpRs.Fields("Markamt2").Value
1403:       vchData.GridInfo(rowStart).Markup3 = TmpRs.Fields("Markup3").Value
1404:       vchData.GridInfo(rowStart).Markamt3 = TmpRs.Fields("Markamt3").Value
1405:       vchData.GridInfo(rowStart).Markup4 = TmpRs.Fields("Markup4").Value
1406:       vchData.GridInfo(rowStart).Markamt4 = TmpRs.Fields("Markamt4").Value
1407:       vchData.GridInfo(rowStart).Markup5 = TmpRs.Fields("Markup5").Value
1408:       vchData.GridInfo(rowStart).Markamt5 = TmpRs.Fields("Markamt5").Value

1411:       vchData.GridInfo(rowStart).TotalMarkup = TmpRs.Fields("TotalMarkup").Value

1413:       vchData.GridInfo(rowStart).NetPriceAllUnit = TmpRs.Fields("NetPriceAllUnit").Value
1416:       vchData.GridInfo(rowStart).NetPriceMU = KP_DoubleValue(TmpRs.Fields("NetPriceMU").Value)
       ' A line of quantity 0 leaves its prices per alternate and sub unit NULL in the working table (a price / 0): they read as 0.
1417:       vchData.GridInfo(rowStart).NetPriceAU = KP_DoubleValue(TmpRs.Fields("NetPriceAU").Value & "")
1418:       vchData.GridInfo(rowStart).NetPriceSU = KP_DoubleValue(TmpRs.Fields("NetPriceSU").Value & "")
1420:       vchData.GridInfo(rowStart).AmtBeforeTax = KP_DoubleValue(TmpRs.Fields("AmtBeforeTax").Value, 2)

1424:       vchData.GridInfo(rowStart).GSTIGST = KP_DoubleValue(TmpRs.Fields("GSTIGST").Value, 2)
1425:       vchData.GridInfo(rowStart).GSTIGST_AMT = KP_DoubleValue(TmpRs.Fields("GSTIGST_AMT").Value, 2)
1427:       vchData.GridInfo(rowStart).CessIGSTPer = KP_DoubleValue(TmpRs.Fields("CessIGSTPer").Value, 2)
1428:       vchData.GridInfo(rowStart).CessIGSTAmt = KP_DoubleValue(TmpRs.Fields("CessIGSTAmt").Value, 2)
1430:       vchData.GridInfo(rowStart).ACessIGSTPer = KP_DoubleValue(TmpRs.Fields("ACessIGSTPer").Value, 2)
1431:       vchData.GridInfo(rowStart).ACessIGSTAmt = KP_DoubleValue(TmpRs.Fields("ACessIGSTAmt").Value, 2)
1433:       vchData.GridInfo(rowStart).GSTCGST = KP_DoubleValue(TmpRs.Fields("GSTCGST").Value, 2)
1434:       vchData.GridInfo(rowStart).GSTCGST_AMT = KP_DoubleValue(TmpRs.Fields("GSTCGST_AMT").Value, 2)
1437:       vchData.GridInfo(rowStart).GSTSGST = KP_DoubleValue(TmpRs.Fields("GSTSGST").Value, 2)
1438:       vchData.GridInfo(rowStart).GSTSGST_AMT = KP_DoubleValue(TmpRs.Fields("GSTSGST_AMT").Value, 2)
1441:       vchData.GridInfo(rowStart).TaxType = TmpRs.Fields("TaxType").Value
1460:       vchData.GridInfo(rowStart).TaxAmt = TmpRs.Fields("TaxAmt").Value


1463:       vchData.GridInfo(rowStart).NetAmt = TmpRs.Fields("NetAmt").Value
1464:       vchData.GridInfo(rowStart).HSNCode = TmpRs.Fields("HSNCode").Value
1466:       vchData.GridInfo(rowStart).Saleman1 = TmpRs.Fields("Saleman1").Value
1467:       vchData.GridInfo(rowStart).Saleman2 = TmpRs.Fields("Saleman2").Value
1468:       vchData.GridInfo(rowStart).Saleman3 = TmpRs.Fields("Saleman3").Value
1469:       vchData.GridInfo(rowStart).SalemanMode1 = TmpRs.Fields("SalemanMode1").Value
1470:       vchData.GridInfo(rowStart).SalemanMode2 = TmpRs.Fields("SalemanMode2").Value
1471:       vchData.GridInfo(rowStart).SalemanMode3 = TmpRs.Fields("SalemanMode3").Value
1472:       vchData.GridInfo(rowStart).SalemanPer1 = TmpRs.Fields("SalemanPer1").Value
1473:       vchData.GridInfo(rowStart).SalemanPer2 = TmpRs.Fields("SalemanPer2").Value
1474:       vchData.GridInfo(rowStart).SalemanPer3 = TmpRs.Fields("SalemanPer3").Value
1475:       vchData.GridInfo(rowStart).SalemanAmt1 = TmpRs.Fields("SalemanAmt1").Value
1476:       vchData.GridInfo(rowStart).SalemanAmt2 = TmpRs.Fields("SalemanAmt2").Value
1477:       vchData.GridInfo(rowStart).SalemanAmt3 = TmpRs.Fields("SalemanAmt3").Value
            ' The three salesman slots each carry code, mode, percentage, amount and a
            ' special-applied flag, all copied unchanged.
            vchData.GridInfo(rowStart).SpcSalemanApplied1 = TmpRs.Fields("SpcSalemanApplied1").Value
            vchData.GridInfo(rowStart).SpcSalemanApplied2 = TmpRs.Fields("SpcSalemanApplied2").Value
            vchData.GridInfo(rowStart).SpcSalemanApplied3 = TmpRs.Fields("SpcSalemanApplied3").Value

            ' The multi-currency amounts are copied alongside the base amounts. Nothing here
            ' converts between them with CurrencyRate.
            vchData.GridInfo(rowStart).AmtBeforTax_MultiCurr = TmpRs.Fields("AmtBeforTax_MultiCurr").Value
            vchData.GridInfo(rowStart).IGSTAmt_MultiCurr = TmpRs.Fields("IGSTAmt_MultiCurr").Value
            vchData.GridInfo(rowStart).CessIGSTAmt_MultiCurr = TmpRs.Fields("CessIGSTAmt_MultiCurr").Value
            vchData.GridInfo(rowStart).ACessIGSTAmt_MultiCurr = TmpRs.Fields("ACessIGSTAmt_MultiCurr").Value
            vchData.GridInfo(rowStart).CGSTAmt_MultiCurr = TmpRs.Fields("CGSTAmt_MultiCurr").Value
            vchData.GridInfo(rowStart).SGSTAmt_MultiCurr = TmpRs.Fields("SGSTAmt_MultiCurr").Value
            vchData.GridInfo(rowStart).TaxAmt_MultiCurr = TmpRs.Fields("TaxAmt_MultiCurr").Value
            vchData.GridInfo(rowStart).NetAmt_MultiCurr = TmpRs.Fields("NetAmt_MultiCurr").Value

            ' The currency code and rate are stored per line, taken from the row rather than the
            ' voucher header.
            vchData.GridInfo(rowStart).CurrencyCode = TmpRs.Fields("CurrencyCode").Value
            vchData.GridInfo(rowStart).CurrencyRate = TmpRs.Fields("CurrencyRate").Value
9500:       vchData.GridInfo(rowStart).DiscountAccount1 = TmpRs.Fields("DiscountAccount1").Value
9501:       vchData.GridInfo(rowStart).DiscountAccount2 = TmpRs.Fields("DiscountAccount2").Value
9502:       vchData.GridInfo(rowStart).DiscountAccount3 = TmpRs.Fields("DiscountAccount3").Value
9503:       vchData.GridInfo(rowStart).DiscountAccount4 = TmpRs.Fields("DiscountAccount4").Value
9504:       vchData.GridInfo(rowStart).DiscountAccount5 = TmpRs.Fields("DiscountAccount5").Value
9505:       vchData.GridInfo(rowStart).MarkupAccount1 = TmpRs.Fields("MarkupAccount1").Value
9506:       vchData.GridInfo(rowStart).MarkupAccount2 = TmpRs.Fields("MarkupAccount2").Value
9507:       vchData.GridInfo(rowStart).MarkupAccount3 = TmpRs.Fields("MarkupAccount3").Value
9508:       vchData.GridInfo(rowStart).MarkupAccount4 = TmpRs.Fields("MarkupAccount4").Value
9509:       vchData.GridInfo(rowStart).MarkupAccount5 = TmpRs.Fields("MarkupAccount5").Value
9510:       vchData.GridInfo(rowStart).DiscountAmount1 = TmpRs.Fields("DiscountAmount1").Value
9511:       vchData.GridInfo(rowStart).DiscountAmount2 = TmpRs.Fields("DiscountAmount2").Value
9512:       vchData.GridInfo(rowStart).DiscountAmount3 = TmpRs.Fields("DiscountAmount3").Value
9513:       vchData.GridInfo(rowStart).DiscountAmount4 = TmpRs.Fields("DiscountAmount4").Value
9514:       vchData.GridInfo(rowStart).DiscountAmount5 = TmpRs.Fields("DiscountAmount5").Value
9515:       vchData.GridInfo(rowStart).MarkupAmount1 = TmpRs.Fields("MarkupAmount1").Value
9516:       vchData.GridInfo(rowStart).MarkupAmount2 = TmpRs.Fields("MarkupAmount2").Value
9517:       vchData.GridInfo(rowStart).MarkupAmount3 = TmpRs.Fields("MarkupAmount3").Value
9518:       vchData.GridInfo(rowStart).MarkupAmount4 = TmpRs.Fields("MarkupAmount4").Value
9519:       vchData.GridInfo(rowStart).MarkupAmount5 = TmpRs.Fields("MarkupAmount5").Value
9520:       vchData.GridInfo(rowStart).ItemOrginalTaxCategory_IGST = TmpRs.Fields("ItemOrginalTaxCategory_IGST").Value
9521:       vchData.GridInfo(rowStart).ItemOrginalTaxCategory_CGST = TmpRs.Fields("ItemOrginalTaxCategory_CGST").Value
9522:       vchData.GridInfo(rowStart).ItemOrginalTaxCategory_SGST = TmpRs.Fields("ItemOrginalTaxCategory_SGST").Value
9523:       vchData.GridInfo(rowStart).AccPostTax_IGST = TmpRs.Fields("AccPostTax_IGST").Value
9524:       vchData.GridInfo(rowStart).AccPostTax_CGST = TmpRs.Fields("AccPostTax_CGST").Value
9525:       vchData.GridInfo(rowStart).AccPostTax_SGST = TmpRs.Fields("AccPostTax_SGST").Value
            ' This field and the cost-price adjustment below come from separate columns of the
            ' same row.
            vchData.GridInfo(rowStart).ItemAfterBSundryAdjustment = TmpRs.Fields("ItemAfterBSundryAdjustment").Value
9526:       vchData.GridInfo(rowStart).ItemCostPriceBSundryAdjustment = TmpRs.Fields("ItemCostPriceBSundryAdjustment").Value
9527:       vchData.GridInfo(rowStart).ItemMultiPriceLst = TmpRs.Fields("ItemMultiPriceLst").Value
9528:       vchData.GridInfo(rowStart).MainQtyPlusFreeQty = TmpRs.Fields("MainQtyPlusFreeQty").Value
9529:       vchData.GridInfo(rowStart).AltQtyPlusFreeQty = TmpRs.Fields("AltQtyPlusFreeQty").Value
9530:       vchData.GridInfo(rowStart).SubQtyPlusFreeQty = TmpRs.Fields("SubQtyPlusFreeQty").Value
            ' The billed quantities, billed free quantities and billed totals are kept apart from
            ' the entered quantities and are copied without recalculation.
            vchData.GridInfo(rowStart).BillMainQty = TmpRs.Fields("BillMainQty").Value
            vchData.GridInfo(rowStart).BillAltQty = TmpRs.Fields("BillAltQty").Value
            vchData.GridInfo(rowStart).BillSubQty = TmpRs.Fields("BillSubQty").Value
            vchData.GridInfo(rowStart).BillFreeMU = TmpRs.Fields("BillFreeMU").Value
            vchData.GridInfo(rowStart).BillFreeAU = TmpRs.Fields("BillFreeAU").Value
            vchData.GridInfo(rowStart).BillFreeSU = TmpRs.Fields("BillFreeSU").Value
            ' The Bill*PlusFree fields read columns whose names carry a unit suffix (MU, AU, SU)
            ' that the field names do not.
            vchData.GridInfo(rowStart).BillMainPlusFree = TmpRs.Fields("BillMainPlusFreeMU").Value
            vchData.GridInfo(rowStart).BillAltPlusFree = TmpRs.Fields("BillAltPlusFreeAU").Value
            vchData.GridInfo(rowStart).BillSubPlusFree = TmpRs.Fields("BillSubPlusFreeSU").Value
            ' ItemCostPriceBSundryAdjustment is assigned from the same column several times in
            ' this loop, so its final value is the same column value.
            vchData.GridInfo(rowStart).ItemCostPriceBSundryAdjustment = TmpRs.Fields("ItemCostPriceBSundryAdjustment").Value
            ' All three notional fields are loaded only when NotionalPer is present. Otherwise
            ' calculate-on and amount keep their previous slot values, even if those columns have
            ' data.
            If Not IsDBNull(TmpRs.Fields("NotionalPer").Value) Then
                vchData.GridInfo(rowStart).NotionalPer = TmpRs.Fields("NotionalPer").Value
                vchData.GridInfo(rowStart).NotionalCalculateOn = TmpRs.Fields("NotionalCalculateOn").Value
                vchData.GridInfo(rowStart).NotionalAmt = TmpRs.Fields("NotionalAmt").Value
            End If
            ' The reference group and its credit days are the last fields loaded for the slot.
            vchData.GridInfo(rowStart).GrdTag_RefGrp = TmpRs.Fields("GrdTag_RefGrp").Value

9532:       vchData.GridInfo(rowStart).GrdTag_RefGrpCreditDays = TmpRs.Fields("GrdTag_RefGrpCreditDays").Value

            ' rowStart is taken again from the next row's SrNo at the top of the loop, so this
            ' increment does not decide which slot the next row fills.
            rowStart = rowStart + 1
            ' Rows are read in SrNo order in full mode, so slots are filled in ascending index
            ' order.
            TmpRs.MoveNext()
        Loop
        ' This close runs only when every row loads without error; the catch block handles the
        ' failure case.
        TmpRs.Close()

        Catch ex As Exception
            ' The box title shows Err.Erl, the numeric statement label most recently passed before
            ' the failure, which helps locate the failing field read. Slots filled before the
            ' error stay in vchData.GridInfo.
            MsgBox(Err.Description, , Err.Erl)
            ' Only the main tran2 recordset is closed here. Caller-visible state, including the
            ' ByRef rowIndex, keeps whatever values were reached before the failure.
            If TmpRs IsNot Nothing AndAlso TmpRs.State = ObjectStateEnum.adStateOpen Then TmpRs.Close()
        End Try
    End Sub

End Class
