' Rebuilds the in-memory item grid of an inventory voucher, vchData.GridInfo, from the tran2 rows
' saved under the current FormID. With the default argument it reloads every line; with a row
' index below 1000 it refreshes only that line. For each item row it also loads the
' additional-field rows and the per-bin rows. Each bin entry is then passed to the serial, MRP,
' parameter, batch, labour, job and bundle loaders. Only the full reload sizes the arrays, so it
' has to run before any single-row refresh. The method also reads form state: FormID,
' VchSer.AddFld, InventryVchtype and the txtMode, txtMatCent and txtVchNo controls.
Imports GALRAZO.GlobalConstant
Partial Public Class frmInventryVch_ReStr
    Inherits Form

    ''' <summary>
    ''' rowIndex is ByRef, so a caller that passes a variable gets back the Srno of the last tran2
    ''' row processed. If the query returns no rows, the value is left as it was. When the argument
    ''' is omitted, the default of 1000 selects a full reload.
    ''' </summary>
    Private Sub LoadDataFromInsertGrid(Optional ByRef rowIndex As Integer = 1000)

        ' Declared outside the Try so the Catch block can close it if a failure happens partway
        ' through the load.
        Dim inI As ADODB.Recordset = Nothing
        Try

            Dim inCount As Integer
            Dim strsql As String
            inI = New ADODB.Recordset
            ' A client-side cursor is set on each recordset. The loops below only walk forward
            ' with EOF and MoveNext.
            inI.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            ' Holds the AddFldInfo rows of the current grid row. It is reopened for every tran2
            ' row inside the loop.
            Dim adI As ADODB.Recordset
            adI = New ADODB.Recordset
            adI.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            ' Holds the VchBinItem rows of the current grid row. It is closed and reopened for
            ' every tran2 row.
            Dim adJ As ADODB.Recordset
            adJ = New ADODB.Recordset
            adJ.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            Dim adC As ADODB.Recordset
            adC = New ADODB.Recordset
            adC.CursorLocation = ADODB.CursorLocationEnum.adUseClient


            ' Any value below 1000 means refresh one line. For example, rowIndex = 3 rereads only
            ' Srno 3 into GridInfo(3) and leaves all other slots untouched. This works only if
            ' GridInfo was already sized by an earlier full load.
            If rowIndex < 1000 Then
                ' Single quotes in FormID are doubled so the value stays inside the SQL string
                ' literal. rowIndex is an Integer, so it is appended as a bare number.
                strsql = "SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and Srno = " & rowIndex
                inI = C_EQ.RunTmpSqlQueryExecute(strsql, 1)

                If VchSer.AddFld = True Then
                    strsql = "SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and GridRowIndex = " & rowIndex
                    adI = C_EQ.RunTmpSqlQueryExecute(strsql, 1)
                End If

                ' The slot index equals the Srno. The loop sets it again from the row itself.
                inCount = rowIndex

            Else
                ' After Erase, ReDim Preserve has nothing left to keep, so this yields 1000 fresh
                ' default elements with indexes 0 to 999. The SrNo < 1000 filter below keeps every
                ' returned Srno inside that range.
                Erase vchData.GridInfo
                ReDim Preserve vchData.GridInfo(999)

                ' The work-order and consumed arrays are cleared and resized in the same way, so
                ' nothing from a previous voucher survives. This method fills only GridInfo.
                Erase vchData.GridInfoWorkOrder
                ReDim Preserve vchData.GridInfoWorkOrder(999)

                Erase vchData.GridInfoConsumed
                ReDim Preserve vchData.GridInfoConsumed(999)

                ' Counter seed for a full load. It is replaced by each row's Srno inside the loop.
                inCount = 0
                ' Ordering by SrNo fills the slots in ascending order. Gaps in SrNo leave their
                ' slots at default values: rows 0, 2 and 5 fill GridInfo(0), (2) and (5) only.
                strsql = "SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and SrNo < 1000 order by SrNo"
                inI = C_EQ.RunTmpSqlQueryExecute(strsql, 1)
            End If


            ' An empty result skips the loop entirely. The arrays then stay as they were: cleared
            ' for a full load, untouched for a single-row refresh.
            Do Until inI.EOF
                ' The grid slot comes from the stored Srno, not from a running count. This ties
                ' GridInfo(n) to tran2 row n.
                rowIndex = inI.Fields("Srno").Value
                inCount = rowIndex

                ' Index into the additional-field list of this row. It restarts at 0 for every
                ' grid row.
                Dim addFldcount As Integer = 0


                ' State 1 is the ADO open state. The recordset is closed before it is reassigned.
                If adI.State = 1 Then adI.Close()

                If VchSer.AddFld = True Then
                    strsql = "SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and GridRowIndex = " & rowIndex
                    ' Each AddFldInfo row with GridRowIndex equal to this Srno becomes one entry
                    ' of udtAddFieldMultiple.Info, in the order the query returns them.
                    adI = C_EQ.RunTmpSqlQueryReturn(strsql, 1)


                    Do Until adI.EOF
                        ' ReDim Preserve grows the list by one entry per row and keeps earlier
                        ' entries. Three matching rows give Info(0) to Info(2). With no matching
                        ' rows the existing Info array is not touched.
                        ReDim Preserve vchData.GridInfo(inCount).udtAddFieldMultiple.Info(addFldcount)
                        vchData.GridInfo(inCount).udtAddFieldMultiple.Info(addFldcount).AddfldNumber1 = adI.Fields("AddFld1").Value
                        vchData.GridInfo(inCount).udtAddFieldMultiple.Info(addFldcount).AddfldNumber2 = adI.Fields("AddFld2").Value
                        vchData.GridInfo(inCount).udtAddFieldMultiple.Info(addFldcount).AddfldNumber3 = adI.Fields("AddFld3").Value
                        vchData.GridInfo(inCount).udtAddFieldMultiple.Info(addFldcount).CopyToResult = adI.Fields("CopyToResult").Value

                        addFldcount = addFldcount + 1
                        adI.MoveNext()
                    Loop
                End If

                ' Bin rows are keyed 1-based, while tran2 Srno is 0-based. Grid row Srno 0 reads
                ' GridSrNo 1, and Srno 4 reads GridSrNo 5.
                strsql = "SELECT *  FROM  VchBinItem  where  FormID = '" & Replace(FormID, "'", "''") & "' and GridSrNo = " & inCount + 1
                If adJ.State = 1 Then adJ.Close()
                adJ = C_EQ.RunTmpSqlQueryExecute(strsql, 1)
                ' Bin entries restart at index 0 for every grid row.
                Dim binCount As Integer = 0
                Do Until adJ.EOF

                    ' One bin entry is allocated per VchBinItem row whatever the voucher type. For
                    ' a type that matches neither branch below, the entry stays at default values
                    ' and none of the detail loaders run for it.
                    ReDim Preserve vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount)
                    ' For return, reversal and cancellation voucher types, the stored v1 to v6
                    ' values are multiplied by -1 before use. A stored v1 of -12.5 becomes MainQty
                    ' from KPCurrencyFormat(12.5, QtyDecimal).
                    If InventryVchtype = InventryVoucherEnum.A_Inventry_Purchase_Return Or InventryVchtype = InventryVoucherEnum.Challan_Reversal_InventoryPurchase Or InventryVchtype = InventryVoucherEnum.Challan_Reversal_InventoryRetail Or InventryVchtype = InventryVoucherEnum.A_Inventry_Retail_Return Or InventryVchtype = InventryVoucherEnum.Purchase_Order_Cancellation Or InventryVchtype = InventryVoucherEnum.Sales_Order_Cancellation Or InventryVchtype = InventryVoucherEnum.Challan_Reversal_PurchaseOrder Or InventryVchtype = InventryVoucherEnum.Challan_Reversal_InventoryPurchase Or InventryVchtype = InventryVoucherEnum.Challan_Reversal_InventoryRetail Or InventryVchtype = InventryVoucherEnum.A_Inventry_Retail_Return Or InventryVchtype = InventryVoucherEnum.Purchase_Order_Cancellation Or InventryVchtype = InventryVoucherEnum.Challan_Reversal_SalesOrder Or InventryVchtype = InventryVoucherEnum.Fixed_Assets_Purchase_Order_Cancellation Then
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).SrNo = adJ.Fields("SrNo").Value
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).GridSrNo = adJ.Fields("GridSrNo").Value
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).MCCode = adJ.Fields("MasterCode1").Value
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin = adJ.Fields("MasterCode2").Value
                        ' When TargetBin is null, the target falls back to the source bin, so
                        ' TargetBin is always set.
                        If Not IsDBNull(adJ.Fields("TargetBin").Value) Then
                            vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).TargetBin = adJ.Fields("TargetBin").Value
                        Else
                            vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).TargetBin = vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin
                        End If

                        ' Quantities use the decimal count configured for each unit: main,
                        ' alternate or sub. The amount, discount and net values v4 to v6 always
                        ' use 2 decimals.
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).MainQty = KPCurrencyFormat((adJ.Fields("v1").Value * -1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).AltQty = KPCurrencyFormat((adJ.Fields("v2").Value * -1), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).SubQty = KPCurrencyFormat((adJ.Fields("v3").Value * -1), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Amount = KPCurrencyFormat((adJ.Fields("v4").Value * -1), 2)
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Discount = KPCurrencyFormat((adJ.Fields("v5").Value * -1), 2)
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).NetAmt = KPCurrencyFormat((adJ.Fields("v6").Value * -1), 2)

                        ' The detail loaders run only after the entry's codes and quantities are
                        ' filled. Each receives the grid slot index, the bin entry and the bin
                        ' code; GetJobIdDetails receives no bin code.
                        GetSerialNumberDetails(inCount, vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount), vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin)
                        GetMRPWiseDetails(inCount, vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount), vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin)
                        GetParameterDetails(inCount, vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount), vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin)
                        GetBatchDetails(inCount, vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount), vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin)
                        GetLabourDetails(inCount, vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount), vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin)
                        GetJobIdDetails(inCount, vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount))
                        ' Runs only when bundles are enabled. MaintainUID picks exactly one of
                        ' GetBundleUIDDetails or GetBundleDetails, and when EnableBundle is False
                        ' neither runs.
                        If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then GetBundleUIDDetails(inCount, vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount), vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin)
                        If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then GetBundleDetails(inCount, vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount), vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin)
                    ElseIf InventryVchtype = InventryVoucherEnum.Purchase_Order Or InventryVchtype = InventryVoucherEnum.Challan_Inventory_Purchase Or InventryVchtype = InventryVoucherEnum.Sales_Order Or InventryVchtype = InventryVoucherEnum.ChallanRetail_Sales Or InventryVchtype = InventryVoucherEnum.Task_Completion_IOI Or InventryVchtype = InventryVoucherEnum.detrimental_exchange Or InventryVchtype = InventryVoucherEnum.Assembly_Disassembly Or InventryVchtype = InventryVoucherEnum.Fixed_Assets_Purchase_Order Or InventryVchtype = InventryVoucherEnum.InvPurchase Then
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).SrNo = adJ.Fields("SrNo").Value
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).GridSrNo = adJ.Fields("GridSrNo").Value
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).MCCode = adJ.Fields("MasterCode1").Value
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin = adJ.Fields("MasterCode2").Value
                        If Not IsDBNull(adJ.Fields("TargetBin").Value) Then
                            vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).TargetBin = adJ.Fields("TargetBin").Value
                        Else
                            vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).TargetBin = vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin
                        End If
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).MainQty = KPCurrencyFormat((adJ.Fields("v1").Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).AltQty = KPCurrencyFormat((adJ.Fields("v2").Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).SubQty = KPCurrencyFormat((adJ.Fields("v3").Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Amount = KPCurrencyFormat((adJ.Fields("v4").Value), 2)
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Discount = KPCurrencyFormat((adJ.Fields("v5").Value), 2)
                        vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).NetAmt = KPCurrencyFormat((adJ.Fields("v6").Value), 2)

                        GetSerialNumberDetails(inCount, vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount), vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin)
                        GetMRPWiseDetails(inCount, vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount), vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin)
                        GetParameterDetails(inCount, vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount), vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin)
                        GetBatchDetails(inCount, vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount), vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin)
                        GetLabourDetails(inCount, vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount), vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin)
                        GetJobIdDetails(inCount, vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount))
                        If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then GetBundleUIDDetails(inCount, vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount), vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin)
                        If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then GetBundleDetails(inCount, vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount), vchData.GridInfo(inCount).udtVchItemMCBinRef(binCount).Bin)
                    End If
                    ' Advances to the next bin slot whether or not a branch matched. This keeps
                    ' the array index and the row count in step.
                    binCount = binCount + 1
                    adJ.MoveNext()
                Loop
                ' The in-memory SrNo is 1-based, matching the GridSrNo key used for bin rows.
                ' Stored Srno 0 becomes SrNo 1.
                vchData.GridInfo(inCount).SrNo = inI.Fields("SrNo").Value + 1

                ' Nullable columns are copied only when present. A null leaves the slot's current
                ' value: the default after a full reload, but the earlier value during a
                ' single-row refresh.
                If Not IsDBNull(inI.Fields("TranType").Value) Then vchData.GridInfo(inCount).TranType = inI.Fields("TranType").Value
                If Not IsDBNull(inI.Fields("SeriesCode").Value) Then vchData.GridInfo(inCount).SeriesCode = inI.Fields("SeriesCode").Value
                If Not IsDBNull(inI.Fields("ItemCode").Value) Then vchData.GridInfo(inCount).ItemCode = inI.Fields("ItemCode").Value
                If Not IsDBNull(inI.Fields("TrackID").Value) Then vchData.GridInfo(inCount).TrackID = inI.Fields("TrackID").Value

                ' When the stock-balance flag was not saved, it is taken from a fresh item lookup
                ' by LoadItemInfo_Vch, using the item code and the voucher's party, type and date.
                ' Its MaintainStk value is copied into the slot.
                If IsDBNull(inI.Fields("ItemMaintainStkBalance").Value) Then
                    Dim Get_udtItemInfo As GALRAZO.NewMasterService.udtMasterItem = GALRAZO.NewMasterService.LoadItemInfo_Vch(inI.Fields("ItemCode").Value, "", True, vchData.Party, vchData.VchType, vchData.VchDate, 0, False, 0, False, False, 201, "", "", "", 1)
                    vchData.GridInfo(inCount).ItemMaintainStkBalance = Get_udtItemInfo.MaintainStk
                Else
                    vchData.GridInfo(inCount).ItemMaintainStkBalance = inI.Fields("ItemMaintainStkBalance").Value
                End If

                ' Voucher type and code always come from the header, never from the stored row.
                vchData.GridInfo(inCount).VchType = vchData.VchType
                ' A null line date falls back to the header VchDate. The dual date on the next
                ' line falls back to that same header VchDate.
                If Not IsDBNull(inI.Fields("VchDate").Value) Then vchData.GridInfo(inCount).VchDate = inI.Fields("VchDate").Value Else vchData.GridInfo(inCount).VchDate = vchData.VchDate
                If Not IsDBNull(inI.Fields("VchDualDate").Value) Then vchData.GridInfo(inCount).VchDualDate = inI.Fields("VchDualDate").Value Else vchData.GridInfo(inCount).VchDualDate = vchData.VchDate

                vchData.GridInfo(inCount).VchCode = vchData.VchCode
                ' A null voucher number falls back to whatever is currently typed in txtVchNo.
                If Not IsDBNull(inI.Fields("Vchno").Value) Then vchData.GridInfo(inCount).Vchno = inI.Fields("Vchno").Value Else vchData.GridInfo(inCount).Vchno = txtVchNo.TextBox1.Text

                '16 Against Issue Intentory Reversal
                If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = InventryVoucherEnum.A_Inventry_Purchase_Return Then vchData.GridInfo(inCount).RecType = InvoiceType.Against_Issue
                ' RecType is left untouched when none of these four lines applies.
                If txtMode.TextBox1.Text = "Challan Reversal" And (InventryVchtype = InventryVoucherEnum.ChallanRetail_Sales Or InventryVchtype = InventryVoucherEnum.Task_Completion_IOI) Then vchData.GridInfo(inCount).RecType = InvoiceType.Against_Issue
                '17 Against recipt Intentory Reversal
                If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = InventryVoucherEnum.Purchase_Order Then vchData.GridInfo(inCount).RecType = InvoiceType.Against_Receipt
                ' Of the four mode checks, only the one whose mode text and voucher type both
                ' match sets RecType for this row.
                If txtMode.TextBox1.Text = "Challan Reversal" And InventryVchtype = InventryVoucherEnum.Sales_Order_Cancellation Then vchData.GridInfo(inCount).RecType = InvoiceType.Against_Receipt
                ' These columns are copied with no IsDBNull test. A DBNull that the target field
                ' cannot hold raises an exception and ends the whole load in the Catch block,
                ' leaving the rows loaded so far in place.
                vchData.GridInfo(inCount).MainUnit = inI.Fields("MainUnit").Value
                vchData.GridInfo(inCount).AltUnit = inI.Fields("AltUnit").Value
                vchData.GridInfo(inCount).SubUnit = inI.Fields("SubUnit").Value
                vchData.GridInfo(inCount).ItemName = inI.Fields("ItemName").Value


                vchData.GridInfo(inCount).MatCentName = inI.Fields("MCName").Value


                ' Unit and posting-account names are resolved from the stored codes through
                ' MasterCode2Name, one call per code for every row.
                vchData.GridInfo(inCount).MainUnitName = C_MS.MasterCode2Name(inI.Fields("MainUnit").Value)
                vchData.GridInfo(inCount).AltUnitName = C_MS.MasterCode2Name(inI.Fields("AltUnit").Value)
                vchData.GridInfo(inCount).SubUnitName = C_MS.MasterCode2Name(inI.Fields("SubUnit").Value)
                vchData.GridInfo(inCount).AccPostName_name = C_MS.MasterCode2Name(inI.Fields("AccPostName").Value)
                ' FreeUnitName takes the main unit's name, whatever FreeUnit code is set further
                ' down.
                vchData.GridInfo(inCount).FreeUnitName = vchData.GridInfo(inCount).MainUnitName
                vchData.GridInfo(inCount).PerUnitSelectionName = C_MS.MasterCode2Name(inI.Fields("PerUnitSelection").Value)
                vchData.GridInfo(inCount).GrdTag_UnitName = C_MS.MasterCode2Name(inI.Fields("GrdTag_Unit").Value)

                vchData.GridInfo(inCount).AccPostName = inI.Fields("AccPostName").Value
                If Not IsDBNull(inI.Fields("UnitSelection").Value) Then vchData.GridInfo(inCount).RatePerUnit = inI.Fields("ListPriceAllUnit").Value Else vchData.GridInfo(inCount).RatePerUnit = inI.Fields("ListPriceAllUnit").Value
                vchData.GridInfo(inCount).PerUnitSelection = inI.Fields("PerUnitSelection").Value
                ' When FreeUnit was not saved, the grid tag unit code is used instead.
                If Not IsDBNull(inI.Fields("FreeUnit").Value) Then vchData.GridInfo(inCount).FreeUnit = inI.Fields("FreeUnit").Value Else vchData.GridInfo(inCount).FreeUnit = inI.Fields("GrdTag_Unit").Value
                vchData.GridInfo(inCount).GrdTag_Unit = inI.Fields("GrdTag_Unit").Value
                vchData.GridInfo(inCount).ItemCostPriceBSundryAdjustment = inI.Fields("ItemCostPriceBSundryAdjustment").Value
                vchData.GridInfo(inCount).ItemAlias = inI.Fields("ItemAlias").Value
                ' The selected alias name is copied only when saved. Otherwise the slot keeps its
                ' current ItemAliasName.
                If Not IsDBNull(inI.Fields("AliasSelected").Value) Then vchData.GridInfo(inCount).ItemAliasName = inI.Fields("AliasSelected").Value
                vchData.GridInfo(inCount).ItemPriceCategory = inI.Fields("ItemPriceCategory").Value
                vchData.GridInfo(inCount).ItemDisStrature = inI.Fields("ItemDisStrature").Value
                vchData.GridInfo(inCount).ItemMarkStrature = inI.Fields("ItemMarkStrature").Value
                ' These are the single row-level additional fields stored in tran2. They are
                ' separate from the Info list built from AddFldInfo above.
                vchData.GridInfo(inCount).AddFld1 = inI.Fields("AddFld1").Value
                vchData.GridInfo(inCount).AddFld2 = inI.Fields("AddFld2").Value
                vchData.GridInfo(inCount).AddFld3 = inI.Fields("AddFld3").Value
                vchData.GridInfo(inCount).ItemMRP = inI.Fields("ItemMRP").Value


                ' Main, alternate and sub quantities are restored as stored, with their free
                ' quantities, list prices and conversion factors. Nothing is recalculated here.
                vchData.GridInfo(inCount).MainQty = inI.Fields("MainQty").Value
                vchData.GridInfo(inCount).FreeMU = inI.Fields("FreeMU").Value
                vchData.GridInfo(inCount).ListPriceMU = inI.Fields("ListPriceMU").Value
                vchData.GridInfo(inCount).ConFAU = inI.Fields("ConFAU").Value
                vchData.GridInfo(inCount).ConFTypeAU = inI.Fields("ConFTypeAU").Value

                vchData.GridInfo(inCount).AltQty = inI.Fields("AltQty").Value
                vchData.GridInfo(inCount).FreeAU = inI.Fields("FreeAU").Value
                vchData.GridInfo(inCount).ListPriceAU = inI.Fields("ListPriceAU").Value
                vchData.GridInfo(inCount).ConFSU = inI.Fields("ConFSU").Value
                vchData.GridInfo(inCount).ConFTypeSU = inI.Fields("ConFTypeSU").Value

                vchData.GridInfo(inCount).SubQty = inI.Fields("SubQty").Value
                vchData.GridInfo(inCount).FreeSU = inI.Fields("FreeSU").Value
                vchData.GridInfo(inCount).ListPriceSU = inI.Fields("ListPriceSU").Value

                vchData.GridInfo(inCount).ListPriceAllUnit = inI.Fields("ListPriceAllUnit").Value

                vchData.GridInfo(inCount).BCN = inI.Fields("BCN").Value
                vchData.GridInfo(inCount).Para1 = inI.Fields("Para1").Value
                vchData.GridInfo(inCount).Para2 = inI.Fields("Para2").Value
                vchData.GridInfo(inCount).Para3 = inI.Fields("Para3").Value
                vchData.GridInfo(inCount).Para4 = inI.Fields("Para4").Value
                vchData.GridInfo(inCount).Para5 = inI.Fields("Para5").Value

                ' Material centre selection: for Sales_Order or InvPurchase with txtMatCent
                ' visible, the code is the header Party. For any other type with txtMatCent
                ' visible, it is the header MatCent. With txtMatCent hidden, the row's stored
                ' MatCentCode is used in both cases.
                If InventryVoucherEnum.Sales_Order = InventryVchtype Or InventryVoucherEnum.InvPurchase = InventryVchtype Then
                    If txtMatCent.Visible = True Then
                        vchData.GridInfo(inCount).MatCentCode = vchData.Party
                    Else
                        vchData.GridInfo(inCount).MatCentCode = inI.Fields("MatCentCode").Value
                    End If
                ElseIf Not InventryVoucherEnum.Sales_Order = InventryVchtype Then
                    If txtMatCent.Visible = True Then
                        vchData.GridInfo(inCount).MatCentCode = vchData.MatCent
                    Else
                        vchData.GridInfo(inCount).MatCentCode = inI.Fields("MatCentCode").Value
                    End If
                Else
                    If txtMatCent.Visible = True Then
                        vchData.GridInfo(inCount).MatCentCode = vchData.Party
                    Else
                        vchData.GridInfo(inCount).MatCentCode = inI.Fields("MatCentCode").Value
                    End If
                End If

                ' Free quantity and the description columns are copied straight across with no
                ' null test, so these columns must hold values.
                vchData.GridInfo(inCount).FreeQty = inI.Fields("FreeQty").Value
                vchData.GridInfo(inCount).Desc1 = inI.Fields("Desc1").Value
                vchData.GridInfo(inCount).Desc2 = inI.Fields("Desc2").Value
                vchData.GridInfo(inCount).Desc3 = inI.Fields("Desc3").Value
                vchData.GridInfo(inCount).Desc4 = inI.Fields("Desc4").Value
                vchData.GridInfo(inCount).Desc5 = inI.Fields("Desc5").Value
                vchData.GridInfo(inCount).Desc6 = inI.Fields("Desc6").Value
                vchData.GridInfo(inCount).Desc7 = inI.Fields("Desc7").Value
                vchData.GridInfo(inCount).Desc8 = inI.Fields("Desc8").Value
                vchData.GridInfo(inCount).Desc9 = inI.Fields("Desc9").Value
                vchData.GridInfo(inCount).Desc10 = inI.Fields("Desc10").Value
                vchData.GridInfo(inCount).Desc11 = inI.Fields("Desc11").Value
                vchData.GridInfo(inCount).Desc12 = inI.Fields("Desc12").Value
                vchData.GridInfo(inCount).Desc13 = inI.Fields("Desc13").Value
                vchData.GridInfo(inCount).Desc14 = inI.Fields("Desc14").Value
                vchData.GridInfo(inCount).Desc15 = inI.Fields("Desc15").Value
                vchData.GridInfo(inCount).Desc16 = inI.Fields("Desc16").Value
                vchData.GridInfo(inCount).Desc17 = inI.Fields("Desc17").Value

1362:           vchData.GridInfo(inCount).Desc18 = inI.Fields("Desc18").Value

1363:           vchData.GridInfo(inCount).Desc19 = inI.Fields("Desc19").Value

1364:           vchData.GridInfo(inCount).Desc20 = inI.Fields("Desc20").Value

1365:
1366:
1367:

1368:           vchData.GridInfo(inCount).NetAmt = inI.Fields("NetAmt").Value


1369:           vchData.GridInfo(inCount).Amount = inI.Fields("Amount").Value

1370:           vchData.GridInfo(inCount).IGSTPer = inI.Fields("IGSTPer").Value

1371:           vchData.GridInfo(inCount).CGSTPer = inI.Fields("CGSTPer").Value

1372:           vchData.GridInfo(inCount).SGSTPer = inI.Fields("SGSTPer").Value

1373:
1374:           vchData.GridInfo(inCount).IGSTAmt = inI.Fields("IGSTAmt").Value

1375:           vchData.GridInfo(inCount).CGSTAmt = inI.Fields("CGSTAmt").Value

1376:           vchData.GridInfo(inCount).SGSTAmt = inI.Fields("SGSTAmt").Value

1377:
1378:

1379:           vchData.GridInfo(inCount).ListPriceMU = inI.Fields("ListPriceMU").Value

1380:           vchData.GridInfo(inCount).Discount1 = inI.Fields("Discount1").Value

1381:           vchData.GridInfo(inCount).DisAmt1 = inI.Fields("DisAmt1").Value

1382:           If Not IsDBNull(inI.Fields("Discount2").Value) Then vchData.GridInfo(inCount).Discount2 = inI.Fields("Discount2").Value

1383:           vchData.GridInfo(inCount).DisAmt2 = inI.Fields("DisAmt2").Value

1384:           If Not IsDBNull(inI.Fields("Discount3").Value) Then vchData.GridInfo(inCount).Discount3 = inI.Fields("Discount3").Value

1385:           vchData.GridInfo(inCount).DisAmt3 = inI.Fields("DisAmt3").Value

1386:           If Not IsDBNull(inI.Fields("Discount4").Value) Then vchData.GridInfo(inCount).Discount4 = inI.Fields("Discount4").Value

1387:           vchData.GridInfo(inCount).DisAmt4 = inI.Fields("DisAmt4").Value

1388:           If Not IsDBNull(inI.Fields("Discount5").Value) Then vchData.GridInfo(inCount).Discount5 = inI.Fields("Discount5").Value

1389:           vchData.GridInfo(inCount).DisAmt5 = inI.Fields("DisAmt5").Value

1390:           vchData.GridInfo(inCount).TotalDiscount = inI.Fields("TotalDiscount").Value

1391:           vchData.GridInfo(inCount).AfterDiscount = inI.Fields("AfterDiscount").Value

1392:
1393:
1394:
1395:
1396:
1397:
1398:

1399:           vchData.GridInfo(inCount).Markup1 = inI.Fields("Markup1").Value

1400:           vchData.GridInfo(inCount).Markamt1 = inI.Fields("Markamt1").Value

1401:           vchData.GridInfo(inCount).Markup2 = inI.Fields("Markup2").Value

1402:           vchData.GridInfo(inCount).Markamt2 = inI.Fields("Markamt2").Value

1403:           vchData.GridInfo(inCount).Markup3 = inI.Fields("Markup3").Value

1404:           vchData.GridInfo(inCount).Markamt3 = inI.Fields("Markamt3").Value

1405:           vchData.GridInfo(inCount).Markup4 = inI.Fields("Markup4").Value

1406:           vchData.GridInfo(inCount).Markamt4 = inI.Fields("Markamt4").Value

1407:           vchData.GridInfo(inCount).Markup5 = inI.Fields("Markup5").Value

1408:           vchData.GridInfo(inCount).Markamt5 = inI.Fields("Markamt5").Value

1409:
1410:

1411:           vchData.GridInfo(inCount).TotalMarkup = inI.Fields("TotalMarkup").Value

1412:

1413:           vchData.GridInfo(inCount).NetPriceAllUnit = inI.Fields("NetPriceAllUnit").Value

1415:

1416:           vchData.GridInfo(inCount).NetPriceMU = inI.Fields("NetPriceMU").Value
1417:           vchData.GridInfo(inCount).NetPriceAU = inI.Fields("NetPriceAU").Value
1418:           vchData.GridInfo(inCount).NetPriceSU = inI.Fields("NetPriceSU").Value

1419:

1420:           vchData.GridInfo(inCount).AmtBeforeTax = inI.Fields("AmtBeforeTax").Value

1421:
1422:

1424:           vchData.GridInfo(inCount).GSTIGST = inI.Fields("GSTIGST").Value

1425:           vchData.GridInfo(inCount).GSTIGST_AMT = inI.Fields("GSTIGST_AMT").Value

1426:

1427:           vchData.GridInfo(inCount).CessIGSTPer = inI.Fields("CessIGSTPer").Value

1428:           vchData.GridInfo(inCount).CessIGSTAmt = inI.Fields("CessIGSTAmt").Value

1429:

1430:           vchData.GridInfo(inCount).ACessIGSTPer = inI.Fields("ACessIGSTPer").Value

1431:           vchData.GridInfo(inCount).ACessIGSTAmt = inI.Fields("ACessIGSTAmt").Value

1432:

1433:           vchData.GridInfo(inCount).GSTCGST = inI.Fields("GSTCGST").Value

1434:           vchData.GridInfo(inCount).GSTCGST_AMT = inI.Fields("GSTCGST_AMT").Value

1435:
1436:

1437:           vchData.GridInfo(inCount).GSTSGST = inI.Fields("GSTSGST").Value

1438:           vchData.GridInfo(inCount).GSTSGST_AMT = inI.Fields("GSTSGST_AMT").Value

1439:
1440:

1441:           vchData.GridInfo(inCount).TaxType = inI.Fields("TaxType").Value

1442:
1443:
1458:
1460:           vchData.GridInfo(inCount).TaxAmt = inI.Fields("TaxAmt").Value
1461:
1462:
1463:           vchData.GridInfo(inCount).NetAmt = inI.Fields("NetAmt").Value
1464:           vchData.GridInfo(inCount).HSNCode = inI.Fields("HSNCode").Value
1465:
1466:           vchData.GridInfo(inCount).Saleman1 = inI.Fields("Saleman1").Value
1467:           vchData.GridInfo(inCount).Saleman2 = inI.Fields("Saleman2").Value
1468:           vchData.GridInfo(inCount).Saleman3 = inI.Fields("Saleman3").Value
1469:           vchData.GridInfo(inCount).SalemanMode1 = inI.Fields("SalemanMode1").Value
1470:           vchData.GridInfo(inCount).SalemanMode2 = inI.Fields("SalemanMode2").Value
1471:           vchData.GridInfo(inCount).SalemanMode3 = inI.Fields("SalemanMode3").Value
1472:           vchData.GridInfo(inCount).SalemanPer1 = inI.Fields("SalemanPer1").Value
1473:           vchData.GridInfo(inCount).SalemanPer2 = inI.Fields("SalemanPer2").Value
1474:           vchData.GridInfo(inCount).SalemanPer3 = inI.Fields("SalemanPer3").Value
1475:           vchData.GridInfo(inCount).SalemanAmt1 = inI.Fields("SalemanAmt1").Value
1476:           vchData.GridInfo(inCount).SalemanAmt2 = inI.Fields("SalemanAmt2").Value
1477:           vchData.GridInfo(inCount).SalemanAmt3 = inI.Fields("SalemanAmt3").Value
                ' Special-salesman flags complete the three salesman slots whose codes, modes,
                ' percentages and amounts are set just before.
                vchData.GridInfo(inCount).SpcSalemanApplied1 = inI.Fields("SpcSalemanApplied1").Value
                vchData.GridInfo(inCount).SpcSalemanApplied2 = inI.Fields("SpcSalemanApplied2").Value
                vchData.GridInfo(inCount).SpcSalemanApplied3 = inI.Fields("SpcSalemanApplied3").Value
                ' Foreign-currency amounts are restored as stored, together with CurrencyCode and
                ' CurrencyRate. They are not converted again from the base amounts.
                vchData.GridInfo(inCount).AmtBeforTax_MultiCurr = inI.Fields("AmtBeforTax_MultiCurr").Value
                vchData.GridInfo(inCount).IGSTAmt_MultiCurr = inI.Fields("IGSTAmt_MultiCurr").Value
                vchData.GridInfo(inCount).CessIGSTAmt_MultiCurr = inI.Fields("CessIGSTAmt_MultiCurr").Value
                vchData.GridInfo(inCount).ACessIGSTAmt_MultiCurr = inI.Fields("ACessIGSTAmt_MultiCurr").Value
                vchData.GridInfo(inCount).CGSTAmt_MultiCurr = inI.Fields("CGSTAmt_MultiCurr").Value
                vchData.GridInfo(inCount).SGSTAmt_MultiCurr = inI.Fields("SGSTAmt_MultiCurr").Value
                vchData.GridInfo(inCount).TaxAmt_MultiCurr = inI.Fields("TaxAmt_MultiCurr").Value
                vchData.GridInfo(inCount).NetAmt_MultiCurr = inI.Fields("NetAmt_MultiCurr").Value
                vchData.GridInfo(inCount).CurrencyCode = inI.Fields("CurrencyCode").Value
                vchData.GridInfo(inCount).CurrencyRate = inI.Fields("CurrencyRate").Value
9500:           vchData.GridInfo(inCount).DiscountAccount1 = inI.Fields("DiscountAccount1").Value
9501:           vchData.GridInfo(inCount).DiscountAccount2 = inI.Fields("DiscountAccount2").Value
9502:           vchData.GridInfo(inCount).DiscountAccount3 = inI.Fields("DiscountAccount3").Value
9503:           vchData.GridInfo(inCount).DiscountAccount4 = inI.Fields("DiscountAccount4").Value
9504:           vchData.GridInfo(inCount).DiscountAccount5 = inI.Fields("DiscountAccount5").Value
9505:           vchData.GridInfo(inCount).MarkupAccount1 = inI.Fields("MarkupAccount1").Value
9506:           vchData.GridInfo(inCount).MarkupAccount2 = inI.Fields("MarkupAccount2").Value
9507:           vchData.GridInfo(inCount).MarkupAccount3 = inI.Fields("MarkupAccount3").Value
9508:           vchData.GridInfo(inCount).MarkupAccount4 = inI.Fields("MarkupAccount4").Value
9509:           vchData.GridInfo(inCount).MarkupAccount5 = inI.Fields("MarkupAccount5").Value
9510:           vchData.GridInfo(inCount).DiscountAmount1 = inI.Fields("DiscountAmount1").Value
9511:           vchData.GridInfo(inCount).DiscountAmount2 = inI.Fields("DiscountAmount2").Value
9512:           vchData.GridInfo(inCount).DiscountAmount3 = inI.Fields("DiscountAmount3").Value
9513:           vchData.GridInfo(inCount).DiscountAmount4 = inI.Fields("DiscountAmount4").Value
9514:           vchData.GridInfo(inCount).DiscountAmount5 = inI.Fields("DiscountAmount5").Value
9515:           vchData.GridInfo(inCount).MarkupAmount1 = inI.Fields("MarkupAmount1").Value
9516:           vchData.GridInfo(inCount).MarkupAmount2 = inI.Fields("MarkupAmount2").Value
9517:           vchData.GridInfo(inCount).MarkupAmount3 = inI.Fields("MarkupAmount3").Value
9518:           vchData.GridInfo(inCount).MarkupAmount4 = inI.Fields("MarkupAmount4").Value
9519:           vchData.GridInfo(inCount).MarkupAmount5 = inI.Fields("MarkupAmount5").Value
9520:           vchData.GridInfo(inCount).ItemOrginalTaxCategory_IGST = inI.Fields("ItemOrginalTaxCategory_IGST").Value
9521:           vchData.GridInfo(inCount).ItemOrginalTaxCategory_CGST = inI.Fields("ItemOrginalTaxCategory_CGST").Value
9522:           vchData.GridInfo(inCount).ItemOrginalTaxCategory_SGST = inI.Fields("ItemOrginalTaxCategory_SGST").Value
9523:           vchData.GridInfo(inCount).AccPostTax_IGST = inI.Fields("AccPostTax_IGST").Value
9524:           vchData.GridInfo(inCount).AccPostTax_CGST = inI.Fields("AccPostTax_CGST").Value
9525:           vchData.GridInfo(inCount).AccPostTax_SGST = inI.Fields("AccPostTax_SGST").Value
                ' Posting names for cess and additional cess sit next to the IGST, CGST and SGST
                ' posting accounts set just before.
                vchData.GridInfo(inCount).AccPostTaxableNameCess = inI.Fields("AccPostTaxableNameCess").Value
                vchData.GridInfo(inCount).AccPostTaxableNameACess = inI.Fields("AccPostTaxableNameACess").Value
                vchData.GridInfo(inCount).ItemAfterBSundryAdjustment = inI.Fields("ItemAfterBSundryAdjustment").Value
9526:           vchData.GridInfo(inCount).ItemCostPriceBSundryAdjustment = inI.Fields("ItemCostPriceBSundryAdjustment").Value
9527:           vchData.GridInfo(inCount).ItemMultiPriceLst = inI.Fields("ItemMultiPriceLst").Value

9528:           vchData.GridInfo(inCount).MainQtyPlusFreeQty = inI.Fields("MainQtyPlusFreeQty").Value
9529:           vchData.GridInfo(inCount).AltQtyPlusFreeQty = inI.Fields("AltQtyPlusFreeQty").Value
9530:           vchData.GridInfo(inCount).SubQtyPlusFreeQty = inI.Fields("SubQtyPlusFreeQty").Value
                ' Billed quantities, free quantities and their sums are restored per unit. They
                ' are kept apart from the stock quantities loaded earlier.
                vchData.GridInfo(inCount).BillMainQty = inI.Fields("BillMainQty").Value
                vchData.GridInfo(inCount).BillAltQty = inI.Fields("BillAltQty").Value
                vchData.GridInfo(inCount).BillSubQty = inI.Fields("BillSubQty").Value
                vchData.GridInfo(inCount).BillFreeMU = inI.Fields("BillFreeMU").Value
                vchData.GridInfo(inCount).BillFreeAU = inI.Fields("BillFreeAU").Value
                vchData.GridInfo(inCount).BillFreeSU = inI.Fields("BillFreeSU").Value
                ' The Plus-Free fields read columns whose names carry a unit suffix (MU, AU, SU).
                ' Keep this mapping if either side is renamed.
                vchData.GridInfo(inCount).BillMainPlusFree = inI.Fields("BillMainPlusFreeMU").Value
                vchData.GridInfo(inCount).BillAltPlusFree = inI.Fields("BillAltPlusFreeAU").Value
                vchData.GridInfo(inCount).BillSubPlusFree = inI.Fields("BillSubPlusFreeSU").Value

                ' QC quantities are optional. A null leaves the slot's current value, as with the
                ' other guarded columns.
                If Not IsDBNull(inI.Fields("QCMainQty").Value) Then vchData.GridInfo(inCount).QCMainQty = inI.Fields("QCMainQty").Value
                If Not IsDBNull(inI.Fields("QCAltQty").Value) Then vchData.GridInfo(inCount).QCAltQty = inI.Fields("QCAltQty").Value
                If Not IsDBNull(inI.Fields("QCSubQty").Value) Then vchData.GridInfo(inCount).QCSubQty = inI.Fields("QCSubQty").Value

                vchData.GridInfo(inCount).ItemCostPriceBSundryAdjustment = inI.Fields("ItemCostPriceBSundryAdjustment").Value

                ' All three notional values load only when NotionalPer is present. When it is,
                ' NotionalCalculateOn and NotionalAmt are read without their own null test.
                If Not IsDBNull(inI.Fields("NotionalPer").Value) Then
                    vchData.GridInfo(inCount).NotionalPer = inI.Fields("NotionalPer").Value
                    vchData.GridInfo(inCount).NotionalCalculateOn = inI.Fields("NotionalCalculateOn").Value
                    vchData.GridInfo(inCount).NotionalAmt = inI.Fields("NotionalAmt").Value
                End If

                vchData.GridInfo(inCount).GrdTag_RefGrp = inI.Fields("GrdTag_RefGrp").Value
9532:           vchData.GridInfo(inCount).GrdTag_RefGrpCreditDays = inI.Fields("GrdTag_RefGrpCreditDays").Value

                ' The next row's Srno sets the next slot, so this increment does not decide where
                ' that row goes.
                inCount = inCount + 1
                inI.MoveNext()
            Loop
            ' The item recordset is closed once every row has been read. The bin recordset is
            ' closed only if the last grid row opened it.
            inI.Close()
            If adJ.State = 1 Then adJ.Close()
        Catch ex As Exception
            ' Closes the item recordset only if it was created and is still open. Nothing is
            ' rethrown, so the rows loaded before the error stay in GridInfo.
            If inI IsNot Nothing AndAlso inI.State = 1 Then inI.Close()
            ' The error is only shown in a message box. The caller gets no signal and cannot tell
            ' a partial load from a complete one.
            MsgBox(Err.Description, , Err.Erl)
        End Try
    End Sub
End Class
