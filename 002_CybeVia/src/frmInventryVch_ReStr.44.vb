' Loads the consumed-item rows of the current voucher back from the tran2, AddFldInfo and
' VchBinItem tables into vchData.GridInfoConsumed, either one row or all of them. Consumed rows
' sit in tran2 at SrNo 1000 and above, so a row's array slot is its SrNo minus 1000, and its extra
' fields and bin allocations are fetched with keys derived from that same SrNo. For each bin
' allocation, the voucher type decides whether quantities and amounts are read with their sign
' flipped, and the Get…Details helpers then attach serial, MRP, parameter, batch, job and bundle
' data to that entry. Header values in vchData and values typed on the form stand in wherever a
' stored column is null, so vchData must already hold the voucher header before this runs.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills vchData.GridInfoConsumed from tran2. A rowIndex below 1000 reloads only the slot of
    ''' that index, which is tran2 SrNo rowIndex + 1000. The default of 1000, or any larger value,
    ''' clears the whole array and reloads every consumed row. rowIndex is ByRef and is overwritten
    ''' with each row's SrNo. A caller passing 5 therefore gets back 1005 when that row exists, and
    ''' keeps 5 when it does not.
    ''' </summary>
    Private Sub CvsetLoadDataFromInsertGrid_Consumed(Optional ByRef rowIndex As Integer = 1000)
        ' Any runtime failure jumps to ErrHand, which reports it; slots filled before the failure
        ' stay as they are.
        On Error GoTo ErrHand

        Dim TmpCnt As Integer
        ' Holds the tran2 rows being loaded; the outer loop walks it one row per slot.
        Dim ConsumedRS As New ADODB.Recordset
        ConsumedRS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Holds the VchBinItem bin allocations of the row currently being loaded.
        Dim ConsumedNewRS As New ADODB.Recordset
        ConsumedNewRS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Holds the AddFldInfo extra-field records of the current row; it is requeried for every
        ' row.
        Dim ConsumedTempRS As New ADODB.Recordset
        ConsumedTempRS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Dim ConsumedBinRS As New ADODB.Recordset
        ConsumedBinRS.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' MCount indexes whichever child array of the current slot is being grown, and is reset to
        ' 0 before each child query.
        Dim MCount As Integer
        ' RecNo is the slot in vchData.GridInfoConsumed; inside the loop it is always derived as
        ' SrNo minus 1000.
        Dim RecNo As Integer

        ' Single-row mode fetches only the tran2 row whose SrNo is rowIndex + 1000; for example,
        ' rowIndex 3 reads SrNo 1003. Every other slot is left untouched.
        If rowIndex < 1000 Then
            ' Single quotes in FormID are doubled so the value stays inside its SQL string
            ' literal; the same escaping is used in every query below.
            ConsumedRS = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and  Srno = " & rowIndex + 1000, 1)
            ConsumedTempRS = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridRowIndex = " & rowIndex + 1000, 1)
            ' The loop recomputes RecNo from the fetched SrNo, which gives this same value when
            ' the row exists.
            RecNo = rowIndex
        Else
            ' For a full reload, the array is discarded and reallocated with 1000 default slots
            ' (indices 0 to 999), covering SrNo 1000 to 1999. A SrNo of 2000 or more would give a
            ' slot past 999, raise an error and end the load through ErrHand.
            Erase vchData.GridInfoConsumed
            ReDim Preserve vchData.GridInfoConsumed(999)
            Erase vchData.GridInfoConsumed
            ReDim Preserve vchData.GridInfoConsumed(999)

            RecNo = 0
            ' Only rows at SrNo 1000 and above are taken. Ordering by SrNo fills the slots in
            ' ascending order.
            ConsumedRS = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and  SrNo > 999 order by SrNo", 1)
        End If

        TmpCnt = 1
        ' Each tran2 row becomes one slot. An empty result leaves the array as it was prepared
        ' above.
        While Not ConsumedRS.EOF
            ' Writing the SrNo back into the ByRef parameter is what the caller sees after the
            ' call returns.
            rowIndex = ConsumedRS.Fields("Srno").Value
            ' The slot comes from the stored SrNo, not from a loop counter, so gaps in SrNo leave
            ' empty slots. For example, SrNo 1000 and 1004 fill slots 0 and 4 only.
            RecNo = rowIndex - 1000
            ' MCount restarts for this row's extra-field array.
            MCount = 0
            ' State 1 is adStateOpen; the previous row's result is closed before the variable
            ' receives a new one.
            If ConsumedTempRS.State = 1 Then ConsumedTempRS.Close()
            ' Extra-field records are matched on the raw SrNo (for example 1003), not on the slot
            ' number.
            ConsumedTempRS = C_EQ.RunTmpSqlQueryReturn("SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridRowIndex = " & rowIndex, 1)
            While Not ConsumedTempRS.EOF
                ' ReDim Preserve grows the Info array by one element per record, so earlier
                ' entries survive. If no record comes back, the array keeps whatever it held
                ' before, which matters in single-row mode where the slot is not cleared first.
                ReDim Preserve vchData.GridInfoConsumed(RecNo).udtAddFieldMultiple.Info(MCount)
                vchData.GridInfoConsumed(RecNo).udtAddFieldMultiple.Info(MCount).AddfldNumber1 = ConsumedTempRS.Fields("AddFld1").Value
                vchData.GridInfoConsumed(RecNo).udtAddFieldMultiple.Info(MCount).AddfldNumber2 = ConsumedTempRS.Fields("AddFld2").Value
                vchData.GridInfoConsumed(RecNo).udtAddFieldMultiple.Info(MCount).AddfldNumber3 = ConsumedTempRS.Fields("AddFld3").Value
                vchData.GridInfoConsumed(RecNo).udtAddFieldMultiple.Info(MCount).CopyToResult = ConsumedTempRS.Fields("CopyToResult").Value
                MCount = MCount + 1
                ConsumedTempRS.MoveNext()
            End While

            ' Bin rows use a different key from tran2: GridSrNo equals slot + 1001, that is, SrNo
            ' + 1. For SrNo 1003 the slot is 3 and the bins are read with GridSrNo 1004, the same
            ' value stored later as the row's SrNo.
            ConsumedNewRS = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  VchBinItem  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridSrNo = " & RecNo + 1001, 1)
            ' MCount restarts at 0 because the bin array is a separate child array of the same
            ' slot.
            MCount = 0

            ' One udtVchItemMCBinRef entry is built per bin row, in the order the query returns
            ' them.
            While Not ConsumedNewRS.EOF
                ' The entry is allocated before the voucher-type test. A type matching neither
                ' list below still gets an empty entry and still advances MCount.
                ReDim Preserve vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount)
                ' For these voucher types, v1 to v6 are read back multiplied by -1, so a stored -4
                ' becomes 4. The second list below takes the same columns with their stored sign.
                If InventryVchtype = 9 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 _
                            Or InventryVchtype = 31 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 _
                            Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10 Then

                    ' MasterCode1 becomes the material-centre code of the allocation and
                    ' MasterCode2 its bin.
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).SrNo = ConsumedNewRS.Fields("SrNo").Value
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).GridSrNo = ConsumedNewRS.Fields("GridSrNo").Value
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).MCCode = ConsumedNewRS.Fields("MasterCode1").Value
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin = ConsumedNewRS.Fields("MasterCode2").Value

                    ' A null TargetBin falls back to the Bin just read from MasterCode2.
                    If Not IsDBNull(ConsumedNewRS.Fields("TargetBin").Value) Then
                        vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).TargetBin = ConsumedNewRS.Fields("TargetBin").Value
                    Else
                        vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).TargetBin = vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin
                    End If

                    ' Quantities pass through KPCurrencyFormat with the decimal count configured
                    ' for their own unit (main, alternate or sub). The amount fields below use 2
                    ' decimals.
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).MainQty = KPCurrencyFormat((ConsumedNewRS.Fields("v1").Value * -1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).AltQty = KPCurrencyFormat((ConsumedNewRS.Fields("v2").Value * -1), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).SubQty = KPCurrencyFormat((ConsumedNewRS.Fields("v3").Value * -1), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                    ' Amount, discount and net amount come from v4, v5 and v6 and are negated like
                    ' the quantities.
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Amount = KPCurrencyFormat(ConsumedNewRS.Fields("v4").Value * -1, 2)
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Discount = KPCurrencyFormat(ConsumedNewRS.Fields("v5").Value * -1, 2)
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).NetAmt = KPCurrencyFormat(ConsumedNewRS.Fields("v6").Value * -1, 2)

                    ' Each detail loader receives the slot number, the entry just filled and its
                    ' bin, so the fields above are all set before any loader is called.
                    GetSerialNumberDetails(RecNo, vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount), vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin)
                    GetMRPWiseDetails(RecNo, vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount), vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin)
                    GetParameterDetails(RecNo, vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount), vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin)
                    GetBatchDetails(RecNo, vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount), vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin)

                    ' Labour details are loaded only in this branch, not for the voucher types in
                    ' the second list.
                    GetLabourDetails(RecNo, vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount), vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin)
                    ' The job-id loader takes no bin argument, unlike the other loaders.
                    GetJobIdDetails(RecNo, vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount))
                    ' When bundles are enabled, exactly one of the two bundle loaders runs: the
                    ' UID-based one when MaintainUID is True, the plain one otherwise. When
                    ' bundles are disabled, neither runs.
                    If GlobalConstant.ConfInventoryVij.EnableBundle And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then            '120215
                        GetBundleUIDDetails(RecNo, vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount), vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin)
                    End If
                    If GlobalConstant.ConfInventoryVij.EnableBundle And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then            '120215
                        GetBundleDetails(RecNo, vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount), vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin)
                    End If
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Or InventryVchtype = 6 Then            '080315
                    ' For the second group of voucher types, the same identity fields are copied,
                    ' but v1 to v6 keep their stored sign and no labour details are loaded.
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).SrNo = ConsumedNewRS.Fields("SrNo").Value
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).GridSrNo = ConsumedNewRS.Fields("GridSrNo").Value
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).MCCode = ConsumedNewRS.Fields("MasterCode1").Value
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin = ConsumedNewRS.Fields("MasterCode2").Value

                    If Not IsDBNull(ConsumedNewRS.Fields("TargetBin").Value) Then
                        vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).TargetBin = ConsumedNewRS.Fields("TargetBin").Value
                    Else
                        vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).TargetBin = vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin
                    End If

                    ' Here v1 to v3 feed MainQty, AltQty and SubQty unchanged, formatted with the
                    ' same per-unit decimal counts as in the first branch.
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).MainQty = KPCurrencyFormat((ConsumedNewRS.Fields("v1").Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).AltQty = KPCurrencyFormat((ConsumedNewRS.Fields("v2").Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).SubQty = KPCurrencyFormat((ConsumedNewRS.Fields("v3").Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Amount = KPCurrencyFormat(ConsumedNewRS.Fields("v4").Value, 2)
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Discount = KPCurrencyFormat(ConsumedNewRS.Fields("v5").Value, 2)
                    vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).NetAmt = KPCurrencyFormat(ConsumedNewRS.Fields("v6").Value, 2)

                    GetSerialNumberDetails(RecNo, vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount), vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin)
                    GetMRPWiseDetails(RecNo, vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount), vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin)
                    GetParameterDetails(RecNo, vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount), vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin)
                    GetBatchDetails(RecNo, vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount), vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin)
                    GetJobIdDetails(RecNo, vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount))
                    ' Same bundle choice as in the first branch: the UID loader or the plain
                    ' loader, depending on MaintainUID.
                    If GlobalConstant.ConfInventoryVij.EnableBundle And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then            '120215
                        GetBundleUIDDetails(RecNo, vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount), vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin)
                    End If
                    If GlobalConstant.ConfInventoryVij.EnableBundle And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then            '120215
                        GetBundleDetails(RecNo, vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount), vchData.GridInfoConsumed(RecNo).udtVchItemMCBinRef(MCount).Bin)
                    End If
                End If
                ' MCount moves on for every bin row, whichever branch ran.
                MCount = MCount + 1
                ConsumedNewRS.MoveNext()
            End While

            ' The row keeps SrNo + 1, so 1003 becomes 1004, matching the GridSrNo used for its bin
            ' rows above.
            vchData.GridInfoConsumed(RecNo).SrNo = CInt(ConsumedRS.Fields("SrNo").Value + 1)
            ' TranType, SeriesCode and ItemCode are copied only when not null; a null leaves the
            ' slot's previous or default value.
            If Not IsDBNull(ConsumedRS.Fields("TranType").Value) Then vchData.GridInfoConsumed(RecNo).TranType = ConsumedRS.Fields("TranType").Value
            If Not IsDBNull(ConsumedRS.Fields("SeriesCode").Value) Then vchData.GridInfoConsumed(RecNo).SeriesCode = ConsumedRS.Fields("SeriesCode").Value
            If Not IsDBNull(ConsumedRS.Fields("ItemCode").Value) Then vchData.GridInfoConsumed(RecNo).ItemCode = ConsumedRS.Fields("ItemCode").Value

            ' When the stock-balance flag was not stored with the row, it is looked up from the
            ' item master.
            If IsDBNull(ConsumedRS.Fields("ItemMaintainStkBalance").Value) Then
                ' The lookup passes the item code, party, voucher type, voucher date and the row's
                ' price list, and only MaintainStk is used from the result.
                Dim ItmList As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(ConsumedRS.Fields("ItemCode").Value, "", True, vchData.Party, vchData.VchType, vchData.VchDate, ConsumedRS.Fields("ItemMultiPriceLst").Value, False, 0, False, False, 201, "", "", "", 1)
                vchData.GridInfoConsumed(RecNo).ItemMaintainStkBalance = ItmList.MaintainStk
            Else
                vchData.GridInfoConsumed(RecNo).ItemMaintainStkBalance = ConsumedRS.Fields("ItemMaintainStkBalance").Value
            End If

1214:       vchData.GridInfoConsumed(RecNo).VchType = vchData.VchType
            ' A null row date falls back to the header voucher date.
            If Not IsDBNull(ConsumedRS.Fields("VchDate").Value) Then

1215:           vchData.GridInfoConsumed(RecNo).VchDate = ConsumedRS.Fields("VchDate").Value
            Else
                vchData.GridInfoConsumed(RecNo).VchDate = vchData.VchDate
            End If
            ' A null dual date also falls back to the header VchDate, not to a separate dual date.
            If Not IsDBNull(ConsumedRS.Fields("VchDualDate").Value) Then
                vchData.GridInfoConsumed(RecNo).VchDualDate = ConsumedRS.Fields("VchDualDate").Value
            Else
                vchData.GridInfoConsumed(RecNo).VchDualDate = vchData.VchDate
            End If
1216:       vchData.GridInfoConsumed(RecNo).VchCode = vchData.VchCode

            ' A null voucher number falls back to the number currently in the form's voucher
            ' number box.
            If Not IsDBNull(ConsumedRS.Fields("Vchno").Value) Then
1217:           vchData.GridInfoConsumed(RecNo).Vchno = ConsumedRS.Fields("Vchno").Value
            Else
                vchData.GridInfoConsumed(RecNo).Vchno = txtVchNo.TextBox1.Text
            End If
            '---------------------------------120419
            If (txtMode.TextBox1.Text = "Against Challan") And (InventryVchtype = 9) Then
                ' RecType is set only for four mode and type pairs. It is 16 for Against Challan
                ' with type 9, or Challan Reversal with type 4 or 39. It is 17 for Against Challan
                ' with type 2, or Challan Reversal with type 11. Any other combination leaves
                ' RecType unchanged.
                vchData.GridInfoConsumed(RecNo).RecType = 16
                '----- 120515 ----
            ElseIf (txtMode.TextBox1.Text = "Challan Reversal") And (InventryVchtype = 4 Or InventryVchtype = 39) Then
                vchData.GridInfoConsumed(RecNo).RecType = 16
                '----- 120515 ----
            ElseIf (txtMode.TextBox1.Text = "Against Challan") And (InventryVchtype = 2) Then
                vchData.GridInfoConsumed(RecNo).RecType = 17
                '----- 120515 ----
            ElseIf (txtMode.TextBox1.Text = "Challan Reversal") And (InventryVchtype = 11) Then
                vchData.GridInfoConsumed(RecNo).RecType = 17
            End If

            '---------------------------------120419
            vchData.GridInfoConsumed(RecNo).MainUnit = ConsumedRS.Fields("MainUnit").Value
            ' Unit codes are copied as stored, and their display names are resolved separately
            ' below.
            vchData.GridInfoConsumed(RecNo).AltUnit = ConsumedRS.Fields("AltUnit").Value
            vchData.GridInfoConsumed(RecNo).SubUnit = ConsumedRS.Fields("SubUnit").Value
            vchData.GridInfoConsumed(RecNo).ItemName = ConsumedRS.Fields("ItemName").Value
            vchData.GridInfoConsumed(RecNo).MatCentName = ConsumedRS.Fields("MCName").Value
            ' Each code is turned into its display name by C_MS.MasterCode2Name, one lookup per
            ' field per row.
            vchData.GridInfoConsumed(RecNo).MainUnitName = C_MS.MasterCode2Name(ConsumedRS.Fields("MainUnit").Value)
            vchData.GridInfoConsumed(RecNo).AltUnitName = C_MS.MasterCode2Name(ConsumedRS.Fields("AltUnit").Value)
            vchData.GridInfoConsumed(RecNo).SubUnitName = C_MS.MasterCode2Name(ConsumedRS.Fields("SubUnit").Value)
            vchData.GridInfoConsumed(RecNo).AccPostName_name = C_MS.MasterCode2Name(ConsumedRS.Fields("AccPostName").Value)
            ' The free unit's name is copied from the main unit's name rather than looked up from
            ' FreeUnit.
            vchData.GridInfoConsumed(RecNo).FreeUnitName = vchData.GridInfoConsumed(RecNo).MainUnitName
            vchData.GridInfoConsumed(RecNo).PerUnitSelectionName = C_MS.MasterCode2Name(ConsumedRS.Fields("PerUnitSelection").Value)
            vchData.GridInfoConsumed(RecNo).GrdTag_UnitName = C_MS.MasterCode2Name(ConsumedRS.Fields("GrdTag_Unit").Value)

            vchData.GridInfoConsumed(RecNo).AccPostName = ConsumedRS.Fields("AccPostName").Value
            If Not IsDBNull(ConsumedRS.Fields("UnitSelection").Value) Then
                vchData.GridInfoConsumed(RecNo).RatePerUnit = ConsumedRS.Fields("ListPriceAllUnit").Value
            Else
                vchData.GridInfoConsumed(RecNo).RatePerUnit = ConsumedRS.Fields("ListPriceAllUnit").Value
            End If
            vchData.GridInfoConsumed(RecNo).PerUnitSelection = ConsumedRS.Fields("PerUnitSelection").Value
            ' FreeUnit falls back to GrdTag_Unit when null, while GrdTag_Unit itself is copied as
            ' stored on the next line.
            If Not IsDBNull(ConsumedRS.Fields("FreeUnit").Value) Then vchData.GridInfoConsumed(RecNo).FreeUnit = ConsumedRS.Fields("FreeUnit").Value Else vchData.GridInfoConsumed(RecNo).FreeUnit = ConsumedRS.Fields("GrdTag_Unit").Value
            vchData.GridInfoConsumed(RecNo).GrdTag_Unit = ConsumedRS.Fields("GrdTag_Unit").Value
            vchData.GridInfoConsumed(RecNo).ItemCostPriceBSundryAdjustment = ConsumedRS.Fields("ItemCostPriceBSundryAdjustment").Value
            vchData.GridInfoConsumed(RecNo).ItemAlias = ConsumedRS.Fields("ItemAlias").Value '-120227


            ' The selected alias name is copied only when present, so a null keeps the slot's
            ' earlier value.
            If Not IsDBNull(ConsumedRS.Fields("AliasSelected").Value) Then vchData.GridInfoConsumed(RecNo).ItemAliasName = ConsumedRS.Fields("AliasSelected").Value '120122
            vchData.GridInfoConsumed(RecNo).ItemPriceCategory = ConsumedRS.Fields("ItemPriceCategory").Value
1223:       vchData.GridInfoConsumed(RecNo).ItemDisStrature = ConsumedRS.Fields("ItemDisStrature").Value
1224:       vchData.GridInfoConsumed(RecNo).ItemMarkStrature = ConsumedRS.Fields("ItemMarkStrature").Value

1256:       vchData.GridInfoConsumed(RecNo).AddFld1 = ConsumedRS.Fields("AddFld1").Value
1257:       vchData.GridInfoConsumed(RecNo).AddFld2 = ConsumedRS.Fields("AddFld2").Value
1258:       vchData.GridInfoConsumed(RecNo).AddFld3 = ConsumedRS.Fields("AddFld3").Value

1261:       vchData.GridInfoConsumed(RecNo).ItemMRP = ConsumedRS.Fields("ItemMRP").Value
1266:       vchData.GridInfoConsumed(RecNo).MainQty = ConsumedRS.Fields("MainQty").Value
1267:

1270:       vchData.GridInfoConsumed(RecNo).FreeMU = ConsumedRS.Fields("FreeMU").Value                                  '120420
1271:       vchData.GridInfoConsumed(RecNo).ListPriceMU = ConsumedRS.Fields("ListPriceMU").Value
1272:
1273:       vchData.GridInfoConsumed(RecNo).ConFAU = ConsumedRS.Fields("ConFAU").Value
1274:

1275:
1276:       vchData.GridInfoConsumed(RecNo).ConFTypeAU = ConsumedRS.Fields("ConFTypeAU").Value

1286:       vchData.GridInfoConsumed(RecNo).AltQty = ConsumedRS.Fields("AltQty").Value
1288:       vchData.GridInfoConsumed(RecNo).FreeAU = ConsumedRS.Fields("FreeAU").Value  '120420


1289:       vchData.GridInfoConsumed(RecNo).ListPriceAU = ConsumedRS.Fields("ListPriceAU").Value
1290:
1291:
1292:       vchData.GridInfoConsumed(RecNo).ConFSU = ConsumedRS.Fields("ConFSU").Value
            ' The sub-unit conversion type completes the conversion data for the three units,
            ' alongside the alternate-unit pair set above.
            vchData.GridInfoConsumed(RecNo).ConFTypeSU = ConsumedRS.Fields("ConFTypeSU").Value

1302:
1303:       vchData.GridInfoConsumed(RecNo).SubQty = ConsumedRS.Fields("SubQty").Value
1305:       vchData.GridInfoConsumed(RecNo).FreeSU = ConsumedRS.Fields("FreeSU").Value  '120420
1306:       vchData.GridInfoConsumed(RecNo).ListPriceSU = ConsumedRS.Fields("ListPriceSU").Value           '120420
1307:
1308:       vchData.GridInfoConsumed(RecNo).ListPriceAllUnit = ConsumedRS.Fields("ListPriceAllUnit").Value
1310:
1311:       vchData.GridInfoConsumed(RecNo).BCN = ConsumedRS.Fields("BCN").Value                               '120718
1312:       vchData.GridInfoConsumed(RecNo).Para1 = ConsumedRS.Fields("Para1").Value
1313:       vchData.GridInfoConsumed(RecNo).Para2 = ConsumedRS.Fields("Para2").Value
1314:       vchData.GridInfoConsumed(RecNo).Para3 = ConsumedRS.Fields("Para3").Value
1315:       vchData.GridInfoConsumed(RecNo).Para4 = ConsumedRS.Fields("Para4").Value
1316:       vchData.GridInfoConsumed(RecNo).Para5 = ConsumedRS.Fields("Para5").Value
1317:
1318:       If Not (InventryVchtype = 8) Then
                ' When the material-centre box on the form is visible, the header value
                ' vchData.MatCent overrides the centre stored with the row. Otherwise the row's
                ' own MatCentCode is kept.
                If txtMatCent.Visible = True Then vchData.GridInfoConsumed(RecNo).MatCentCode = vchData.MatCent Else vchData.GridInfoConsumed(RecNo).MatCentCode = ConsumedRS.Fields("MatCentCode").Value
            ElseIf InventryVchtype = 8 Then
                If txtMatCent.Visible = True Then vchData.GridInfoConsumed(RecNo).MatCentCode = vchData.MatCent Else vchData.GridInfoConsumed(RecNo).MatCentCode = ConsumedRS.Fields("MatCentCode").Value
            Else
                If txtMatCent.Visible = True Then vchData.GridInfoConsumed(RecNo).MatCentCode = vchData.Party Else vchData.GridInfoConsumed(RecNo).MatCentCode = ConsumedRS.Fields("MatCentCode").Value
            End If
            ' The free quantity is copied as stored, next to the per-unit free values FreeMU,
            ' FreeAU and FreeSU read earlier.
            vchData.GridInfoConsumed(RecNo).FreeQty = ConsumedRS.Fields("FreeQty").Value  '120420
1334:
1335:       vchData.GridInfoConsumed(RecNo).Desc1 = ConsumedRS.Fields("Desc1").Value
1336:       vchData.GridInfoConsumed(RecNo).Desc2 = ConsumedRS.Fields("Desc2").Value
1337:       vchData.GridInfoConsumed(RecNo).Desc3 = ConsumedRS.Fields("Desc3").Value
1338:
1339:
1345:
1346:       vchData.GridInfoConsumed(RecNo).Desc4 = ConsumedRS.Fields("Desc4").Value
1347:       vchData.GridInfoConsumed(RecNo).Desc5 = ConsumedRS.Fields("Desc5").Value
1348:       vchData.GridInfoConsumed(RecNo).Desc6 = ConsumedRS.Fields("Desc6").Value
1349:       vchData.GridInfoConsumed(RecNo).Desc7 = ConsumedRS.Fields("Desc7").Value
1350:       vchData.GridInfoConsumed(RecNo).Desc8 = ConsumedRS.Fields("Desc8").Value
1351:       vchData.GridInfoConsumed(RecNo).Desc9 = ConsumedRS.Fields("Desc9").Value
1352:       vchData.GridInfoConsumed(RecNo).Desc10 = ConsumedRS.Fields("Desc10").Value
1353:
1354:
1355:       vchData.GridInfoConsumed(RecNo).Desc11 = ConsumedRS.Fields("Desc11").Value
1356:       vchData.GridInfoConsumed(RecNo).Desc12 = ConsumedRS.Fields("Desc12").Value
1357:       vchData.GridInfoConsumed(RecNo).Desc13 = ConsumedRS.Fields("Desc13").Value
1358:       vchData.GridInfoConsumed(RecNo).Desc14 = ConsumedRS.Fields("Desc14").Value
1359:       vchData.GridInfoConsumed(RecNo).Desc15 = ConsumedRS.Fields("Desc15").Value
1360:       vchData.GridInfoConsumed(RecNo).Desc16 = ConsumedRS.Fields("Desc16").Value
1361:       vchData.GridInfoConsumed(RecNo).Desc17 = ConsumedRS.Fields("Desc17").Value
1362:       vchData.GridInfoConsumed(RecNo).Desc18 = ConsumedRS.Fields("Desc18").Value
1363:       vchData.GridInfoConsumed(RecNo).Desc19 = ConsumedRS.Fields("Desc19").Value
1364:       vchData.GridInfoConsumed(RecNo).Desc20 = ConsumedRS.Fields("Desc20").Value

            ' 1102 tax
1365:
1366:
1367:
1368:       vchData.GridInfoConsumed(RecNo).NetAmt = ConsumedRS.Fields("NetAmt").Value           '120420
1369:       vchData.GridInfoConsumed(RecNo).Amount = ConsumedRS.Fields("Amount").Value
1370:       vchData.GridInfoConsumed(RecNo).IGSTPer = ConsumedRS.Fields("IGSTPer").Value
1371:       vchData.GridInfoConsumed(RecNo).CGSTPer = ConsumedRS.Fields("CGSTPer").Value
1372:       vchData.GridInfoConsumed(RecNo).SGSTPer = ConsumedRS.Fields("SGSTPer").Value
1373:
1374:       vchData.GridInfoConsumed(RecNo).IGSTAmt = ConsumedRS.Fields("IGSTAmt").Value
1375:       vchData.GridInfoConsumed(RecNo).CGSTAmt = ConsumedRS.Fields("CGSTAmt").Value
1376:       vchData.GridInfoConsumed(RecNo).SGSTAmt = ConsumedRS.Fields("SGSTAmt").Value
1377:
1378:
1379:       vchData.GridInfoConsumed(RecNo).ListPriceMU = ConsumedRS.Fields("ListPriceMU").Value

1380:       vchData.GridInfoConsumed(RecNo).Discount1 = ConsumedRS.Fields("Discount1").Value
1381:       vchData.GridInfoConsumed(RecNo).DisAmt1 = ConsumedRS.Fields("DisAmt1").Value
1382:       vchData.GridInfoConsumed(RecNo).Discount2 = ConsumedRS.Fields("Discount2").Value
1383:       vchData.GridInfoConsumed(RecNo).DisAmt2 = ConsumedRS.Fields("DisAmt2").Value
1384:       vchData.GridInfoConsumed(RecNo).Discount3 = ConsumedRS.Fields("Discount3").Value
1385:       vchData.GridInfoConsumed(RecNo).DisAmt3 = ConsumedRS.Fields("DisAmt3").Value
1386:       vchData.GridInfoConsumed(RecNo).Discount4 = ConsumedRS.Fields("Discount4").Value
1387:       vchData.GridInfoConsumed(RecNo).DisAmt4 = ConsumedRS.Fields("DisAmt4").Value
1388:       vchData.GridInfoConsumed(RecNo).Discount5 = ConsumedRS.Fields("Discount5").Value
1389:       vchData.GridInfoConsumed(RecNo).DisAmt5 = ConsumedRS.Fields("DisAmt5").Value
1390:       vchData.GridInfoConsumed(RecNo).TotalDiscount = ConsumedRS.Fields("TotalDiscount").Value
1391:       vchData.GridInfoConsumed(RecNo).AfterDiscount = ConsumedRS.Fields("AfterDiscount").Value
1392:
1393:
1394:
1395:
1396:
1397:
1398:
1399:       vchData.GridInfoConsumed(RecNo).Markup1 = ConsumedRS.Fields("Markup1").Value
1400:       vchData.GridInfoConsumed(RecNo).Markamt1 = ConsumedRS.Fields("Markamt1").Value
1401:       vchData.GridInfoConsumed(RecNo).Markup2 = ConsumedRS.Fields("Markup2").Value
1402:       vchData.GridInfoConsumed(RecNo).Markamt2 = ConsumedRS.Fields("Markamt2").Value
1403:       vchData.GridInfoConsumed(RecNo).Markup3 = ConsumedRS.Fields("Markup3").Value
1404:       vchData.GridInfoConsumed(RecNo).Markamt3 = ConsumedRS.Fields("Markamt3").Value
1405:       vchData.GridInfoConsumed(RecNo).Markup4 = ConsumedRS.Fields("Markup4").Value
1406:       vchData.GridInfoConsumed(RecNo).Markamt4 = ConsumedRS.Fields("Markamt4").Value
1407:       vchData.GridInfoConsumed(RecNo).Markup5 = ConsumedRS.Fields("Markup5").Value
1408:       vchData.GridInfoConsumed(RecNo).Markamt5 = ConsumedRS.Fields("Markamt5").Value
1409:
1410:
1411:       vchData.GridInfoConsumed(RecNo).TotalMarkup = ConsumedRS.Fields("TotalMarkup").Value
1412:
1413:       vchData.GridInfoConsumed(RecNo).NetPriceAllUnit = ConsumedRS.Fields("NetPriceAllUnit").Value
1415:
1416:       vchData.GridInfoConsumed(RecNo).NetPriceMU = ConsumedRS.Fields("NetPriceMU").Value

1417:       vchData.GridInfoConsumed(RecNo).NetPriceAU = ConsumedRS.Fields("NetPriceAU").Value
1418:       vchData.GridInfoConsumed(RecNo).NetPriceSU = ConsumedRS.Fields("NetPriceSU").Value
1419:
1420:       vchData.GridInfoConsumed(RecNo).AmtBeforeTax = ConsumedRS.Fields("AmtBeforeTax").Value
1421:
1422:
            'GST Start
1424:       vchData.GridInfoConsumed(RecNo).GSTIGST = ConsumedRS.Fields("GSTIGST").Value
1425:       vchData.GridInfoConsumed(RecNo).GSTIGST_AMT = ConsumedRS.Fields("GSTIGST_AMT").Value
1426:
1427:       vchData.GridInfoConsumed(RecNo).CessIGSTPer = ConsumedRS.Fields("CessIGSTPer").Value
1428:       vchData.GridInfoConsumed(RecNo).CessIGSTAmt = ConsumedRS.Fields("CessIGSTAmt").Value
1429:
1430:       vchData.GridInfoConsumed(RecNo).ACessIGSTPer = ConsumedRS.Fields("ACessIGSTPer").Value
1431:       vchData.GridInfoConsumed(RecNo).ACessIGSTAmt = ConsumedRS.Fields("ACessIGSTAmt").Value
1432:
1433:       vchData.GridInfoConsumed(RecNo).GSTCGST = ConsumedRS.Fields("GSTCGST").Value
1434:       vchData.GridInfoConsumed(RecNo).GSTCGST_AMT = ConsumedRS.Fields("GSTCGST_AMT").Value
1435:
1436:
1437:       vchData.GridInfoConsumed(RecNo).GSTSGST = ConsumedRS.Fields("GSTSGST").Value
1438:       vchData.GridInfoConsumed(RecNo).GSTSGST_AMT = ConsumedRS.Fields("GSTSGST_AMT").Value
1439:
1440:
1441:       vchData.GridInfoConsumed(RecNo).TaxType = ConsumedRS.Fields("TaxType").Value
            'GST End

1442:
1443:
1458:
1460:       vchData.GridInfoConsumed(RecNo).TaxAmt = ConsumedRS.Fields("TaxAmt").Value
1461:
1462:
1463:       vchData.GridInfoConsumed(RecNo).NetAmt = ConsumedRS.Fields("NetAmt").Value
1464:       vchData.GridInfoConsumed(RecNo).HSNCode = ConsumedRS.Fields("HSNCode").Value

1465:
1466:       vchData.GridInfoConsumed(RecNo).Saleman1 = ConsumedRS.Fields("Saleman1").Value
1467:       vchData.GridInfoConsumed(RecNo).Saleman2 = ConsumedRS.Fields("Saleman2").Value
1468:       vchData.GridInfoConsumed(RecNo).Saleman3 = ConsumedRS.Fields("Saleman3").Value
1469:       vchData.GridInfoConsumed(RecNo).SalemanMode1 = ConsumedRS.Fields("SalemanMode1").Value
1470:       vchData.GridInfoConsumed(RecNo).SalemanMode2 = ConsumedRS.Fields("SalemanMode2").Value
1471:       vchData.GridInfoConsumed(RecNo).SalemanMode3 = ConsumedRS.Fields("SalemanMode3").Value
1472:       vchData.GridInfoConsumed(RecNo).SalemanPer1 = ConsumedRS.Fields("SalemanPer1").Value
1473:       vchData.GridInfoConsumed(RecNo).SalemanPer2 = ConsumedRS.Fields("SalemanPer2").Value
1474:       vchData.GridInfoConsumed(RecNo).SalemanPer3 = ConsumedRS.Fields("SalemanPer3").Value
1475:       vchData.GridInfoConsumed(RecNo).SalemanAmt1 = ConsumedRS.Fields("SalemanAmt1").Value
1476:       vchData.GridInfoConsumed(RecNo).SalemanAmt2 = ConsumedRS.Fields("SalemanAmt2").Value
1477:       vchData.GridInfoConsumed(RecNo).SalemanAmt3 = ConsumedRS.Fields("SalemanAmt3").Value
            vchData.GridInfoConsumed(RecNo).SpcSalemanApplied1 = ConsumedRS.Fields("SpcSalemanApplied1").Value     '120415
            vchData.GridInfoConsumed(RecNo).SpcSalemanApplied2 = ConsumedRS.Fields("SpcSalemanApplied2").Value     '120415
            vchData.GridInfoConsumed(RecNo).SpcSalemanApplied3 = ConsumedRS.Fields("SpcSalemanApplied3").Value     '120415

            ''120305
            vchData.GridInfoConsumed(RecNo).AmtBeforTax_MultiCurr = ConsumedRS.Fields("AmtBeforTax_MultiCurr").Value
            ' Multi-currency amounts are read as stored, together with CurrencyCode and
            ' CurrencyRate; nothing here converts them.
            vchData.GridInfoConsumed(RecNo).IGSTAmt_MultiCurr = ConsumedRS.Fields("IGSTAmt_MultiCurr").Value
            vchData.GridInfoConsumed(RecNo).CessIGSTAmt_MultiCurr = ConsumedRS.Fields("CessIGSTAmt_MultiCurr").Value
            vchData.GridInfoConsumed(RecNo).ACessIGSTAmt_MultiCurr = ConsumedRS.Fields("ACessIGSTAmt_MultiCurr").Value
            vchData.GridInfoConsumed(RecNo).CGSTAmt_MultiCurr = ConsumedRS.Fields("CGSTAmt_MultiCurr").Value
            vchData.GridInfoConsumed(RecNo).SGSTAmt_MultiCurr = ConsumedRS.Fields("SGSTAmt_MultiCurr").Value
            vchData.GridInfoConsumed(RecNo).TaxAmt_MultiCurr = ConsumedRS.Fields("TaxAmt_MultiCurr").Value
            vchData.GridInfoConsumed(RecNo).NetAmt_MultiCurr = ConsumedRS.Fields("NetAmt_MultiCurr").Value
            vchData.GridInfoConsumed(RecNo).CurrencyCode = ConsumedRS.Fields("CurrencyCode").Value
            vchData.GridInfoConsumed(RecNo).CurrencyRate = ConsumedRS.Fields("CurrencyRate").Value

            '120606
9500:       vchData.GridInfoConsumed(RecNo).DiscountAccount1 = ConsumedRS.Fields("DiscountAccount1").Value
9501:       vchData.GridInfoConsumed(RecNo).DiscountAccount2 = ConsumedRS.Fields("DiscountAccount2").Value
9502:       vchData.GridInfoConsumed(RecNo).DiscountAccount3 = ConsumedRS.Fields("DiscountAccount3").Value
9503:       vchData.GridInfoConsumed(RecNo).DiscountAccount4 = ConsumedRS.Fields("DiscountAccount4").Value
9504:       vchData.GridInfoConsumed(RecNo).DiscountAccount5 = ConsumedRS.Fields("DiscountAccount5").Value
9505:       vchData.GridInfoConsumed(RecNo).MarkupAccount1 = ConsumedRS.Fields("MarkupAccount1").Value
9506:       vchData.GridInfoConsumed(RecNo).MarkupAccount2 = ConsumedRS.Fields("MarkupAccount2").Value
9507:       vchData.GridInfoConsumed(RecNo).MarkupAccount3 = ConsumedRS.Fields("MarkupAccount3").Value
9508:       vchData.GridInfoConsumed(RecNo).MarkupAccount4 = ConsumedRS.Fields("MarkupAccount4").Value
9509:       vchData.GridInfoConsumed(RecNo).MarkupAccount5 = ConsumedRS.Fields("MarkupAccount5").Value
9510:       vchData.GridInfoConsumed(RecNo).DiscountAmount1 = ConsumedRS.Fields("DiscountAmount1").Value
9511:       vchData.GridInfoConsumed(RecNo).DiscountAmount2 = ConsumedRS.Fields("DiscountAmount2").Value
9512:       vchData.GridInfoConsumed(RecNo).DiscountAmount3 = ConsumedRS.Fields("DiscountAmount3").Value
9513:       vchData.GridInfoConsumed(RecNo).DiscountAmount4 = ConsumedRS.Fields("DiscountAmount4").Value
9514:       vchData.GridInfoConsumed(RecNo).DiscountAmount5 = ConsumedRS.Fields("DiscountAmount5").Value
9515:       vchData.GridInfoConsumed(RecNo).MarkupAmount1 = ConsumedRS.Fields("MarkupAmount1").Value
9516:       vchData.GridInfoConsumed(RecNo).MarkupAmount2 = ConsumedRS.Fields("MarkupAmount2").Value
9517:       vchData.GridInfoConsumed(RecNo).MarkupAmount3 = ConsumedRS.Fields("MarkupAmount3").Value
9518:       vchData.GridInfoConsumed(RecNo).MarkupAmount4 = ConsumedRS.Fields("MarkupAmount4").Value
9519:       vchData.GridInfoConsumed(RecNo).MarkupAmount5 = ConsumedRS.Fields("MarkupAmount5").Value   '120606
9520:       vchData.GridInfoConsumed(RecNo).ItemOrginalTaxCategory_IGST = ConsumedRS.Fields("ItemOrginalTaxCategory_IGST").Value
9521:       vchData.GridInfoConsumed(RecNo).ItemOrginalTaxCategory_CGST = ConsumedRS.Fields("ItemOrginalTaxCategory_CGST").Value
9522:       vchData.GridInfoConsumed(RecNo).ItemOrginalTaxCategory_SGST = ConsumedRS.Fields("ItemOrginalTaxCategory_SGST").Value
9523:       vchData.GridInfoConsumed(RecNo).AccPostTax_IGST = ConsumedRS.Fields("AccPostTax_IGST").Value
9524:       vchData.GridInfoConsumed(RecNo).AccPostTax_CGST = ConsumedRS.Fields("AccPostTax_CGST").Value
9525:       vchData.GridInfoConsumed(RecNo).AccPostTax_SGST = ConsumedRS.Fields("AccPostTax_SGST").Value

            vchData.GridInfoConsumed(RecNo).ItemAfterBSundryAdjustment = ConsumedRS.Fields("ItemAfterBSundryAdjustment").Value
9526:       vchData.GridInfoConsumed(RecNo).ItemCostPriceBSundryAdjustment = ConsumedRS.Fields("ItemCostPriceBSundryAdjustment").Value
9527:       vchData.GridInfoConsumed(RecNo).ItemMultiPriceLst = ConsumedRS.Fields("ItemMultiPriceLst").Value
9528:       vchData.GridInfoConsumed(RecNo).MainQtyPlusFreeQty = ConsumedRS.Fields("MainQtyPlusFreeQty").Value
9529:       vchData.GridInfoConsumed(RecNo).AltQtyPlusFreeQty = ConsumedRS.Fields("AltQtyPlusFreeQty").Value
9530:       vchData.GridInfoConsumed(RecNo).SubQtyPlusFreeQty = ConsumedRS.Fields("SubQtyPlusFreeQty").Value

            ' Billed, billed-free and QC quantities for each of the three units are copied
            ' straight across.
            vchData.GridInfoConsumed(RecNo).BillMainQty = ConsumedRS.Fields("BillMainQty").Value
            vchData.GridInfoConsumed(RecNo).BillAltQty = ConsumedRS.Fields("BillAltQty").Value
            vchData.GridInfoConsumed(RecNo).BillSubQty = ConsumedRS.Fields("BillSubQty").Value
            vchData.GridInfoConsumed(RecNo).BillFreeMU = ConsumedRS.Fields("BillFreeMU").Value
            vchData.GridInfoConsumed(RecNo).BillFreeAU = ConsumedRS.Fields("BillFreeAU").Value
            vchData.GridInfoConsumed(RecNo).BillFreeSU = ConsumedRS.Fields("BillFreeSU").Value
            ' Field and column names differ here: BillMainPlusFree, BillAltPlusFree and
            ' BillSubPlusFree read the columns ending in MU, AU and SU.
            vchData.GridInfoConsumed(RecNo).BillMainPlusFree = ConsumedRS.Fields("BillMainPlusFreeMU").Value
            vchData.GridInfoConsumed(RecNo).BillAltPlusFree = ConsumedRS.Fields("BillAltPlusFreeAU").Value
            vchData.GridInfoConsumed(RecNo).BillSubPlusFree = ConsumedRS.Fields("BillSubPlusFreeSU").Value
            vchData.GridInfoConsumed(RecNo).QCMainQty = ConsumedRS.Fields("QCMainQty").Value
            vchData.GridInfoConsumed(RecNo).QCAltQty = ConsumedRS.Fields("QCAltQty").Value
            vchData.GridInfoConsumed(RecNo).QCSubQty = ConsumedRS.Fields("QCSubQty").Value
            vchData.GridInfoConsumed(RecNo).ItemCostPriceBSundryAdjustment = ConsumedRS.Fields("ItemCostPriceBSundryAdjustment").Value

            ' The three notional fields are copied together only when NotionalPer is present. A
            ' null NotionalPer leaves all three at their previous values.
            If Not IsDBNull(ConsumedRS.Fields("NotionalPer").Value) Then
                vchData.GridInfoConsumed(RecNo).NotionalPer = ConsumedRS.Fields("NotionalPer").Value
                vchData.GridInfoConsumed(RecNo).NotionalCalculateOn = ConsumedRS.Fields("NotionalCalculateOn").Value
                vchData.GridInfoConsumed(RecNo).NotionalAmt = ConsumedRS.Fields("NotionalAmt").Value
            End If
            ' The reference-group tag is copied as stored, along with its credit days.
            vchData.GridInfoConsumed(RecNo).GrdTag_RefGrp = ConsumedRS.Fields("GrdTag_RefGrp").Value
9532:       vchData.GridInfoConsumed(RecNo).GrdTag_RefGrpCreditDays = ConsumedRS.Fields("GrdTag_RefGrpCreditDays").Value


            ' The next iteration recomputes RecNo from that row's SrNo, so this increment does not
            ' decide which slot is filled.
            RecNo = RecNo + 1
            ' Advances to the next consumed row; the loop ends at EOF.
            ConsumedRS.MoveNext()

        End While
        ' Closes the tran2 result once every row has been loaded.
        ConsumedRS.Close()
        ' Exit Sub keeps a successful run from falling into the error handler below.
        Exit Sub
ErrHand:
        ' Shows the error description in a message box titled with Err.Erl. Rows loaded before the
        ' failure stay in the array, and rowIndex holds the SrNo of the last row reached.
        MsgBox(Err.Description, MsgBoxStyle.OkOnly, Err.Erl)
    End Sub

End Class
