' Rebuilds the consumed-item rows of the open voucher, held in vchData.GridInfoConsumed, from the
' temporary tables tran2, AddFldInfo and VchBinItem, all filtered by this form's FormID. Called
' with the default argument, it clears the array to 1000 slots and loads every tran2 row whose
' SrNo is above 999 in SrNo order. Called with a SrNo below 2000, it refreshes only that row's
' slot. For each row it first collects additional-field entries, then the location and bin split
' rows, handing each split entry to the serial, MRP, parameter, batch and bundle detail loaders,
' and finally copies the row's own columns into the slot. The work depends on shared form state:
' vchData, VchSer.AddFld, InventryVchtype, the GlobalConstant.ConfInventoryVij settings and the
' txtMode and txtMatCent controls.
Imports CybeVia.FlexGrid
Imports Microsoft.VisualBasic.PowerPacks
Imports GALRAZO
Imports System.ComponentModel
Imports ADODB
Imports System.Data.SqlClient
Imports BarcodeLib
Imports System.Math
Imports CybeVia.frmITCRegisterSetting
Imports CybeVia.e_Invoice
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Consumed rows live in tran2 from SrNo 1000 upward, and slot MRow of GridInfoConsumed holds
    ''' tran2 SrNo 1000 + MRow. rowIndex is ByRef and is overwritten inside the loop, so after the
    ''' call the caller's variable holds the SrNo of the last tran2 row read. This applies to both
    ''' paths, including the default 2000.
    ''' </summary>
    Private Sub LoadDataFromInsertGrid_Consumed(Optional ByRef rowIndex As Integer = 2000)
        ' tmpRecordset_Info carries the tran2 rows, tmpRecordset_Info2 the AddFldInfo rows of the
        ' current grid row, and tmpRecordset_Info3 its VchBinItem split rows.
        Dim tmpRecordset_Info, tmpRecordset_Info2, tmpRecordset_Info3, rsBodyHeader As ADODB.Recordset
        Dim tmpQry As String
        Dim tmpCnt As Integer
        Dim tmpQryType As Integer
        ' Slot index into GridInfoConsumed. It starts at rowIndex - 1000 for a single row, or at 0
        ' for a full load.
        Dim MRow As Integer

        ' Index into the nested per-row arrays (additional-field info and bin references). It is
        ' reset to 0 before each nested array is filled.
        Dim HCnt As Integer
        ' Filled only when a tran2 row has no stored ItemMaintainStkBalance, so that the stock
        ' flag can be read from the item master instead.
        Dim udtItem_MC As NewMasterService.udtMasterItem

        Try
            ' All four recordsets are created new, and each uses a client-side cursor. The query calls below replace these objects, so a recordset that
            ' is never queried stays as created here.
            Dim TheGUID As New Guid("00000535-0000-0010-8000-00AA006D2EA4") 'Create Object of recordset
            tmpRecordset_Info = New ADODB.Recordset
            tmpRecordset_Info.CursorLocation = CursorLocationEnum.adUseClient
            TheGUID = New Guid("00000535-0000-0010-8000-00AA006D2EA4")
            tmpRecordset_Info2 = New ADODB.Recordset
            tmpRecordset_Info2.CursorLocation = CursorLocationEnum.adUseClient
            TheGUID = New Guid("00000535-0000-0010-8000-00AA006D2EA4")
            tmpRecordset_Info3 = New ADODB.Recordset
            tmpRecordset_Info3.CursorLocation = CursorLocationEnum.adUseClient

            TheGUID = New Guid("00000535-0000-0010-8000-00AA006D2EA4") 'Create Object of recordset
            rsBodyHeader = New ADODB.Recordset
            rsBodyHeader.CursorLocation = CursorLocationEnum.adUseClient

1:
            ' rowIndex below 2000 selects the single-row refresh. The default of 2000, or any
            ' larger value, selects the full reload.
            If rowIndex < 2000 Then
                ' Replace doubles every single quote in FormID, so the value stays inside the SQL
                ' string literal when it is concatenated into the query.
                tmpQry = "SELECT *  FROM  tran2  where  FormID = '" & Replace(FormID, "'", "''") & "' and Srno = " & rowIndex
                tmpQryType = 1
                tmpRecordset_Info = C_EQ.RunTmpSqlQueryExecute(tmpQry, tmpQryType)

                ' Additional-field rows are read only when the voucher series has VchSer.AddFld
                ' enabled. Otherwise tmpRecordset_Info2 stays as the unopened recordset created
                ' above.
                If VchSer.AddFld = True Then
                    tmpQry = "SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and GridRowIndex = " & rowIndex
                    tmpQryType = 1
                    tmpRecordset_Info2 = C_EQ.RunTmpSqlQueryExecute(tmpQry, tmpQryType)
                End If
                ' Maps the tran2 SrNo to its array slot, for example 1003 → slot 3. The single-row
                ' path does not resize the array, so it relies on an earlier full load having
                ' sized it to 0..999. Only rowIndex values from 1000 to 1999 land inside that
                ' range.
                MRow = rowIndex - 1000
            Else
                ' Erase discards the old rows, so the following ReDim Preserve has nothing to keep
                ' and leaves 1000 default slots (0 to 999). A full load therefore starts from an
                ' empty array, and slots not reached by the loop keep their default values.
                Erase vchData.GridInfoConsumed
                ReDim Preserve vchData.GridInfoConsumed(999)
                Erase vchData.GridInfoConsumed
                ReDim Preserve vchData.GridInfoConsumed(999)

                ' In the full load the slot index follows the position in the ordered result, not
                ' the SrNo itself. The first row read goes to slot 0, the next to slot 1, and so
                ' on.
                MRow = 0
                ' SrNo > 999 restricts the load to the consumed section of tran2. ORDER BY SrNo
                ' keeps the slot order the same as the SrNo order.
                tmpQry = "SELECT *  FROM  tran2 where  FormID = '" & Replace(FormID, "'", "''") & "' and SrNo > 999 " & " order by SrNo"
                tmpQryType = 1
                tmpRecordset_Info = C_EQ.RunTmpSqlQueryExecute(tmpQry, tmpQryType)

                If VchSer.AddFld = True Then
                    tmpQry = "SELECT *  FROM  AddFldInfo where  FormID = '" & Replace(FormID, "'", "''") & "' and SrNo > 999 " & "order by SrNo"
                    tmpQryType = 1
                    tmpRecordset_Info2 = C_EQ.RunTmpSqlQueryExecute(tmpQry, tmpQryType)
                End If

            End If

2:
            tmpCnt = 1
            ' Runs once per tran2 row: one row in the single-row path, all matching rows in the
            ' full load. An empty result skips straight to closing the recordset and leaves the
            ' cleared array or the existing slot untouched.
            Do While Not tmpRecordset_Info.EOF = True

                ' Replaces the ByRef argument with the current row's SrNo, so the per-row
                ' AddFldInfo query below uses the row actually being read.
                rowIndex = CInt(tmpRecordset_Info.Fields("Srno").Value)
                HCnt = 0
                ' Closes whatever AddFldInfo recordset is still open, either from the pre-loop
                ' query or from the previous row, before this row's query replaces it.
                If tmpRecordset_Info2.State = ADODB.ObjectStateEnum.adStateOpen Then
                    tmpRecordset_Info2.Close()
                End If
                If VchSer.AddFld = True Then
                    tmpQry = "SELECT *  FROM  AddFldInfo  where  FormID = '" & Replace(FormID, "'", "''") & "' and GridRowIndex = " & rowIndex
                    tmpQryType = 1
                    ' Matches AddFldInfo on GridRowIndex equal to the tran2 SrNo of this row.
                    tmpRecordset_Info2 = C_EQ.RunTmpSqlQueryReturn(tmpQry, tmpQryType)

                    Do Until tmpRecordset_Info2.EOF
                        ' Each additional-field record grows the Info array by one and keeps the
                        ' earlier entries. For example, three matching records leave Info(0) to
                        ' Info(2) filled.
                        ReDim Preserve vchData.GridInfoConsumed(MRow).udtAddFieldMultiple.Info(HCnt)
                        vchData.GridInfoConsumed(MRow).udtAddFieldMultiple.Info(HCnt).AddfldNumber1 = CStr(tmpRecordset_Info2.Fields("AddFld1").Value)
                        vchData.GridInfoConsumed(MRow).udtAddFieldMultiple.Info(HCnt).AddfldNumber2 = CStr(tmpRecordset_Info2.Fields("AddFld2").Value)
                        vchData.GridInfoConsumed(MRow).udtAddFieldMultiple.Info(HCnt).AddfldNumber3 = CStr(tmpRecordset_Info2.Fields("AddFld3").Value)
                        ' CopyToResult is converted to a number. A non-numeric or null value
                        ' raises an error here, which ends the load through the Catch below.
                        vchData.GridInfoConsumed(MRow).udtAddFieldMultiple.Info(HCnt).CopyToResult = CDbl(tmpRecordset_Info2.Fields("CopyToResult").Value)

                        HCnt = HCnt + 1
                        tmpRecordset_Info2.MoveNext()
                    Loop
                End If

                ' VchBinItem keys the grid row one higher than tran2: GridSrNo = 1000 + MRow + 1.
                ' Slot 0 therefore reads GridSrNo 1001, and a single-row call for SrNo 1003 reads
                ' GridSrNo 1004.
                tmpQry = "SELECT *  FROM  VchBinItem  where  FormID = '" & Replace(FormID, "'", "''") & "' and GridSrNo = " & 1000 + MRow + 1
                tmpQryType = 1
                tmpRecordset_Info3 = C_EQ.RunTmpSqlQueryExecute(tmpQry, tmpQryType)
                HCnt = 0
                ' Each split record for this row becomes one udtVchItemMCBinRef entry, filled in
                ' record order.
                Do Until tmpRecordset_Info3.EOF
                    ' The entry is allocated before the voucher-type test. For a voucher type
                    ' outside both lists below, the entry still exists but keeps its default field
                    ' values.
                    ReDim Preserve vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt)
                    ' For these outward voucher types, VchBinItem holds quantities and amounts
                    ' with a negative sign. Each value is multiplied by -1 below to bring it back
                    ' to a positive figure for the grid.
                    If InventryVchtype = InventryVchtypes.Sales_Invoice Or
                    InventryVchtype = InventryVchtypes.Sales_Estimate Or
                    InventryVchtype = InventryVchtypes.Sales_Packing_List Or
                    InventryVchtype = InventryVchtypes.JobWork_Receive_Invoice Or
                    InventryVchtype = InventryVchtypes.Sales_Invoice_GST Or
                    InventryVchtype = InventryVchtypes.Purchase_Return Or
                    InventryVchtype = InventryVchtypes.Sales_Jobwork_Order Or
                    InventryVchtype = InventryVchtypes.Sales_Estimate Or
                    InventryVchtype = InventryVchtypes.Sales_Packing_List Or
                    InventryVchtype = InventryVchtypes.JobWork_Receive_Invoice Or
                    InventryVchtype = InventryVchtypes.Sales_Invoice_GST Or
                    InventryVchtype = InventryVchtypes.Sales_Work_Order Or
                    InventryVchtype = InventryVchtypes.Purchase_Return_GST Then
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).SrNo = CInt(tmpRecordset_Info3.Fields("SrNo").Value)
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).GridSrNo = CInt(tmpRecordset_Info3.Fields("GridSrNo").Value)
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).MCCode = CLng(tmpRecordset_Info3.Fields("MasterCode1").Value)
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Bin = CLng(tmpRecordset_Info3.Fields("MasterCode2").Value)
                        ' When TargetBin is null the entry's own Bin is used, so TargetBin is
                        ' never left at its default after a record of either voucher-type group is
                        ' read.
                        If Not IsDBNull(tmpRecordset_Info3.Fields("TargetBin").Value) Then
                            vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).TargetBin = CLng(tmpRecordset_Info3.Fields("TargetBin").Value)
                        Else
                            vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).TargetBin = vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Bin
                        End If

                        ' Worked example: a stored v1 of -4 becomes 4 and is passed to
                        ' KPCurrencyFormat with the configured quantity decimals. v2 and v3 use
                        ' the alternate-unit and sub-unit decimal settings in the same way.
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).MainQty = GlobalConstant.KPCurrencyFormat(CDbl(tmpRecordset_Info3.Fields("v1").Value * -1), GlobalConstant.ConfInventoryVij.QtyDecimal)
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).AltQty = GlobalConstant.KPCurrencyFormat(CDbl(tmpRecordset_Info3.Fields("v2").Value * -1), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).SubQty = GlobalConstant.KPCurrencyFormat(CDbl(tmpRecordset_Info3.Fields("v3").Value * -1), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        ' Amount, Discount and NetAmt (v4 to v6) are formatted with a fixed 2
                        ' decimals instead of a configured setting.
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Amount = GlobalConstant.KPCurrencyFormat(CDbl(tmpRecordset_Info3.Fields("v4").Value * -1), 2)
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Discount = GlobalConstant.KPCurrencyFormat(CDbl(tmpRecordset_Info3.Fields("v5").Value * -1), 2)
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).NetAmt = GlobalConstant.KPCurrencyFormat(CDbl(tmpRecordset_Info3.Fields("v6").Value * -1), 2)

                        ' Called once per split entry, after its bin code is set. Each loader
                        ' receives the slot index, the entry itself and the entry's Bin.
                        Call GetSerialNumberDetails_Consumed(MRow, vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt), vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Bin)
                        Call GetMRPWiseDetails_Consumed(MRow, vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt), vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Bin)
                        Call GetParameterDetails_Consumed(MRow, vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt), vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Bin)
                        Call GetBatchDetails_Consumed(MRow, vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt), vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Bin)
                        ' Only when bundles are enabled is one bundle loader called. MaintainUID
                        ' picks between the UID loader and the plain bundle loader, so the two
                        ' never both run for the same entry.
                        If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then
                            Call GetBundleUIDDetails_Consumed(MRow, vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt), vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Bin)
                        End If
                        If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then
                            Call GetBundleDetails_Consumed(MRow, vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt), vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Bin)
                        End If

                    ElseIf InventryVchtype = InventryVchtypes.Purchase_Invoice Or
                    InventryVchtype = InventryVchtypes.Purchase_Invoice_GST Or
                    InventryVchtype = InventryVchtypes.Purchase_Challan Or
                    InventryVchtype = InventryVchtypes.Purchase_Order Or
                    InventryVchtype = InventryVchtypes.Credit_Note Or
                    InventryVchtype = InventryVchtypes.Sales_Return Or
                    InventryVchtype = InventryVchtypes.Purchase_Request Or
                    InventryVchtype = InventryVchtypes.Purchase_Jobwork_Order Or
                    InventryVchtype = InventryVchtypes.Material_Receipt Then
                        ' For these inward voucher types the split record is copied with the same
                        ' field mapping as above, but without the sign flip.
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).SrNo = CInt(tmpRecordset_Info3.Fields("SrNo").Value)
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).GridSrNo = CInt(tmpRecordset_Info3.Fields("GridSrNo").Value)
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).MCCode = CLng(tmpRecordset_Info3.Fields("MasterCode1").Value)
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Bin = CLng(tmpRecordset_Info3.Fields("MasterCode2").Value)
                        ' Same TargetBin rule as for outward vouchers: a null value falls back to
                        ' the entry's Bin.
                        If Not IsDBNull(tmpRecordset_Info3.Fields("TargetBin").Value) Then
                            vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).TargetBin = CLng(tmpRecordset_Info3.Fields("TargetBin").Value)
                        Else
                            vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).TargetBin = vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Bin
                        End If
                        ' v1 to v6 are taken as stored. For example, a v1 of 4 stays 4 before
                        ' formatting with the quantity decimals.
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).MainQty = GlobalConstant.KPCurrencyFormat(CDbl(tmpRecordset_Info3.Fields("v1").Value), GlobalConstant.ConfInventoryVij.QtyDecimal)
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).AltQty = GlobalConstant.KPCurrencyFormat(CDbl(tmpRecordset_Info3.Fields("v2").Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).SubQty = GlobalConstant.KPCurrencyFormat(CDbl(tmpRecordset_Info3.Fields("v3").Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Amount = GlobalConstant.KPCurrencyFormat(CDbl(tmpRecordset_Info3.Fields("v4").Value), 2)
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Discount = GlobalConstant.KPCurrencyFormat(CDbl(tmpRecordset_Info3.Fields("v5").Value), 2)
                        vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).NetAmt = GlobalConstant.KPCurrencyFormat(CDbl(tmpRecordset_Info3.Fields("v6").Value), 2)

                        ' The same detail loaders run, in the same order, as in the outward
                        ' branch.
                        Call GetSerialNumberDetails_Consumed(MRow, vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt), vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Bin)
                        Call GetMRPWiseDetails_Consumed(MRow, vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt), vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Bin)
                        Call GetParameterDetails_Consumed(MRow, vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt), vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Bin)
                        Call GetBatchDetails_Consumed(MRow, vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt), vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Bin)
                        If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then
                            Call GetBundleUIDDetails_Consumed(MRow, vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt), vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Bin)
                        End If
                        If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then
                            Call GetBundleDetails_Consumed(MRow, vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt), vchData.GridInfoConsumed(MRow).udtVchItemMCBinRef(HCnt).Bin)
                        End If

                    End If

                    ' The counter and MoveNext advance for every split record, including records
                    ' whose voucher type matched neither list.
                    HCnt = HCnt + 1
                    tmpRecordset_Info3.MoveNext()
                Loop

3:
                ' The slot's SrNo is one above the tran2 SrNo. For example, tran2 SrNo 1000 gives
                ' SrNo 1001, which matches the GridSrNo used for VchBinItem above.
                vchData.GridInfoConsumed(MRow).SrNo = CInt(tmpRecordset_Info.Fields("SrNo").Value + 1)
                ' These four columns are copied only when non-null. A null leaves the slot's
                ' previous value: the default after a full load, or the old value in a single-row
                ' refresh.
                If Not IsDBNull(tmpRecordset_Info.Fields("TranType").Value) Then vchData.GridInfoConsumed(MRow).TranType = CLng(tmpRecordset_Info.Fields("TranType").Value)
                If Not IsDBNull(tmpRecordset_Info.Fields("SeriesCode").Value) Then vchData.GridInfoConsumed(MRow).SeriesCode = CLng(tmpRecordset_Info.Fields("SeriesCode").Value)
                If Not IsDBNull(tmpRecordset_Info.Fields("ItemCode").Value) Then vchData.GridInfoConsumed(MRow).ItemCode = CLng(tmpRecordset_Info.Fields("ItemCode").Value)
                If Not IsDBNull(tmpRecordset_Info.Fields("TrackID").Value) Then vchData.GridInfoConsumed(MRow).TrackID = CStr(tmpRecordset_Info.Fields("TrackID").Value)

                ' When the row has no stored stock flag, the item is loaded from the master with
                ' the voucher's party, type, date and the row's price list, and its MaintainStk
                ' value is used instead.
                If IsDBNull(tmpRecordset_Info.Fields("ItemMaintainStkBalance").Value) Then
                    udtItem_MC = NewMasterService.LoadItemInfo_Vch(CLng(tmpRecordset_Info.Fields("ItemCode").Value), "", True, vchData.Party, vchData.VchType, vchData.VchDate, tmpRecordset_Info.Fields("ItemMultiPriceLst").Value)
                    vchData.GridInfoConsumed(MRow).ItemMaintainStkBalance = udtItem_MC.MaintainStk
                Else
                    vchData.GridInfoConsumed(MRow).ItemMaintainStkBalance = CBool(tmpRecordset_Info.Fields("ItemMaintainStkBalance").Value)
                End If

1214:
                ' VchType and VchCode come from the voucher header in vchData, not from the tran2
                ' row. VchDate, VchDualDate and Vchno come from the row.
                vchData.GridInfoConsumed(MRow).VchType = vchData.VchType
1215:
                ' CDate on a null date raises an error, which ends the load through the Catch.
                ' Every column read without an IsDBNull test behaves the same way.
                vchData.GridInfoConsumed(MRow).VchDate = CDate(tmpRecordset_Info.Fields("VchDate").Value)
                vchData.GridInfoConsumed(MRow).VchDualDate = CDate(tmpRecordset_Info.Fields("VchDualDate").Value)

1216:
                vchData.GridInfoConsumed(MRow).VchCode = vchData.VchCode
1217:
                vchData.GridInfoConsumed(MRow).Vchno = CStr(tmpRecordset_Info.Fields("Vchno").Value)

                ' RecType depends on the exact text of txtMode combined with the voucher type.
                ' Sales-side challan modes set InvAgnChln and purchase-side challan modes set
                ' PurInvAgnChlnReceive. Any other combination leaves RecType as it already was in
                ' the slot.
                If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = InventryVchtypes.Sales_Invoice Then
                    vchData.GridInfoConsumed(MRow).RecType = RecTypeX.InvAgnChln
                End If
                If txtMode.TextBox1.Text = "Challan Reversal" And (InventryVchtype = InventryVchtypes.Credit_Note Or InventryVchtype = InventryVchtypes.Sales_Return) Then
                    vchData.GridInfoConsumed(MRow).RecType = RecTypeX.InvAgnChln
                End If
                If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = InventryVchtypes.Purchase_Invoice Then
                    vchData.GridInfoConsumed(MRow).RecType = RecTypeX.PurInvAgnChlnReceive
                End If
                If txtMode.TextBox1.Text = "Challan Reversal" And InventryVchtype = InventryVchtypes.Purchase_Return Then
                    vchData.GridInfoConsumed(MRow).RecType = RecTypeX.PurInvAgnChlnReceive
                End If
                ' Main, alternate and sub unit codes, plus the posting account. None of these has
                ' a null check.
                vchData.GridInfoConsumed(MRow).MainUnit = CLng(tmpRecordset_Info.Fields("MainUnit").Value)
                vchData.GridInfoConsumed(MRow).AltUnit = CLng(tmpRecordset_Info.Fields("AltUnit").Value)
                vchData.GridInfoConsumed(MRow).SubUnit = CLng(tmpRecordset_Info.Fields("SubUnit").Value)
                vchData.GridInfoConsumed(MRow).AccPostName = CLng(tmpRecordset_Info.Fields("AccPostName").Value)
                If Not IsDBNull(tmpRecordset_Info.Fields("UnitSelection").Value) Then vchData.GridInfoConsumed(MRow).RatePerUnit = CDbl(tmpRecordset_Info.Fields("ListPriceAllUnit").Value) Else vchData.GridInfoConsumed(MRow).RatePerUnit = CDbl(tmpRecordset_Info.Fields("ListPriceAllUnit").Value)
                vchData.GridInfoConsumed(MRow).PerUnitSelection = CLng(tmpRecordset_Info.Fields("PerUnitSelection").Value)
                ' When FreeUnit is null, the free-quantity unit falls back to the row's
                ' GrdTag_Unit.
                If Not IsDBNull(tmpRecordset_Info.Fields("FreeUnit").Value) Then vchData.GridInfoConsumed(MRow).FreeUnit = CLng(tmpRecordset_Info.Fields("FreeUnit").Value) Else vchData.GridInfoConsumed(MRow).FreeUnit = CLng(tmpRecordset_Info.Fields("GrdTag_Unit").Value)
                vchData.GridInfoConsumed(MRow).GrdTag_Unit = CLng(tmpRecordset_Info.Fields("GrdTag_Unit").Value)

                ' The same ItemCostPriceBSundryAdjustment column is read again further down, so
                ' its later reads set the final value.
                vchData.GridInfoConsumed(MRow).ItemCostPriceBSundryAdjustment = CDbl(tmpRecordset_Info.Fields("ItemCostPriceBSundryAdjustment").Value)

                vchData.GridInfoConsumed(MRow).ItemAlias = CStr(tmpRecordset_Info.Fields("ItemAlias").Value)
                ' The selected alias name is copied only when present. ItemAlias itself is read
                ' without a null check.
                If Not IsDBNull(tmpRecordset_Info.Fields("AliasSelected").Value) Then vchData.GridInfoConsumed(MRow).ItemAliasName = CStr(tmpRecordset_Info.Fields("AliasSelected").Value)
                vchData.GridInfoConsumed(MRow).ItemPriceCategory = CStr(tmpRecordset_Info.Fields("ItemPriceCategory").Value)
1223:
                ' Discount and markup structure codes, stored as Long.
                vchData.GridInfoConsumed(MRow).ItemDisStrature = CLng(tmpRecordset_Info.Fields("ItemDisStrature").Value)
1224:
                vchData.GridInfoConsumed(MRow).ItemMarkStrature = CLng(tmpRecordset_Info.Fields("ItemMarkStrature").Value)

1256:
                vchData.GridInfoConsumed(MRow).AddFld1 = CStr(tmpRecordset_Info.Fields("AddFld1").Value)
1257:
                vchData.GridInfoConsumed(MRow).AddFld2 = CStr(tmpRecordset_Info.Fields("AddFld2").Value)
1258:
                vchData.GridInfoConsumed(MRow).AddFld3 = CStr(tmpRecordset_Info.Fields("AddFld3").Value)

1261:
                vchData.GridInfoConsumed(MRow).ItemMRP = CDbl(tmpRecordset_Info.Fields("ItemMRP").Value)

1266:
                ' Main-unit quantity, free quantity and list price. ListPriceMU is read again
                ' later from the same column.
                vchData.GridInfoConsumed(MRow).MainQty = CDbl(tmpRecordset_Info.Fields("MainQty").Value)
1267:
1270:
                vchData.GridInfoConsumed(MRow).FreeMU = CDbl(tmpRecordset_Info.Fields("FreeMU").Value)
1271:
                vchData.GridInfoConsumed(MRow).ListPriceMU = CDbl(tmpRecordset_Info.Fields("ListPriceMU").Value)
1272:
1273:
                ' Conversion factor and conversion type for the alternate unit. The same pair for
                ' the sub unit follows after the alternate-unit figures.
                vchData.GridInfoConsumed(MRow).ConFAU = CDbl(tmpRecordset_Info.Fields("ConFAU").Value)
1274:
1275:
1276:
                vchData.GridInfoConsumed(MRow).ConFTypeAU = CInt(tmpRecordset_Info.Fields("ConFTypeAU").Value)
1286:
                ' Alternate-unit quantity, free quantity and list price, read in the same pattern
                ' as the main unit.
                vchData.GridInfoConsumed(MRow).AltQty = CDbl(tmpRecordset_Info.Fields("AltQty").Value)
1288:
                vchData.GridInfoConsumed(MRow).FreeAU = CDbl(tmpRecordset_Info.Fields("FreeAU").Value)
1289:
                vchData.GridInfoConsumed(MRow).ListPriceAU = CDbl(tmpRecordset_Info.Fields("ListPriceAU").Value)
1290:
1291:
1292:
                vchData.GridInfoConsumed(MRow).ConFSU = CDbl(tmpRecordset_Info.Fields("ConFSU").Value)
                vchData.GridInfoConsumed(MRow).ConFTypeSU = CInt(tmpRecordset_Info.Fields("ConFTypeSU").Value)
1302:
1303:
                ' Sub-unit quantity, free quantity and list price, followed by the all-unit list
                ' price.
                vchData.GridInfoConsumed(MRow).SubQty = CDbl(tmpRecordset_Info.Fields("SubQty").Value)
1305:
                vchData.GridInfoConsumed(MRow).FreeSU = CDbl(tmpRecordset_Info.Fields("FreeSU").Value)
1306:
                vchData.GridInfoConsumed(MRow).ListPriceSU = CDbl(tmpRecordset_Info.Fields("ListPriceSU").Value)
1307:
1308:
                vchData.GridInfoConsumed(MRow).ListPriceAllUnit = CDbl(tmpRecordset_Info.Fields("ListPriceAllUnit").Value)

1310:

1311:
                ' BCN and Para1 to Para5 are copied as strings.
                vchData.GridInfoConsumed(MRow).BCN = CStr(tmpRecordset_Info.Fields("BCN").Value)
1312:
                vchData.GridInfoConsumed(MRow).Para1 = CStr(tmpRecordset_Info.Fields("Para1").Value)
1313:
                vchData.GridInfoConsumed(MRow).Para2 = CStr(tmpRecordset_Info.Fields("Para2").Value)
1314:
                vchData.GridInfoConsumed(MRow).Para3 = CStr(tmpRecordset_Info.Fields("Para3").Value)
1315:
                vchData.GridInfoConsumed(MRow).Para4 = CStr(tmpRecordset_Info.Fields("Para4").Value)
1316:
                vchData.GridInfoConsumed(MRow).Para5 = CStr(tmpRecordset_Info.Fields("Para5").Value)
1317:

1318:
                ' While txtMatCent is visible, the code that C_MS.MasterName2Code returns for its
                ' text (looked up under ConstMasters.Location) replaces the stored column. Every
                ' loaded row then takes the header's value; otherwise each row keeps its own
                ' MatCentCode.
                If txtMatCent.Visible = True Then
                    vchData.GridInfoConsumed(MRow).MatCentCode = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, ConstMasters.Location)
                Else
                    vchData.GridInfoConsumed(MRow).MatCentCode = CLng(tmpRecordset_Info.Fields("MatCentCode").Value)
                End If
                ' FreeQty is copied as stored, separately from the per-unit free quantities above.
                vchData.GridInfoConsumed(MRow).FreeQty = CDbl(tmpRecordset_Info.Fields("FreeQty").Value)
1334:
1335:
                ' Desc1 to Desc20 are copied one by one as strings, in column-name order.
                vchData.GridInfoConsumed(MRow).Desc1 = CStr(tmpRecordset_Info.Fields("Desc1").Value)
1336:
                vchData.GridInfoConsumed(MRow).Desc2 = CStr(tmpRecordset_Info.Fields("Desc2").Value)
1337:
                vchData.GridInfoConsumed(MRow).Desc3 = CStr(tmpRecordset_Info.Fields("Desc3").Value)
1338:
1339:
1345:
1346:
                vchData.GridInfoConsumed(MRow).Desc4 = CStr(tmpRecordset_Info.Fields("Desc4").Value)

1347:
                vchData.GridInfoConsumed(MRow).Desc5 = CStr(tmpRecordset_Info.Fields("Desc5").Value)
1348:
                vchData.GridInfoConsumed(MRow).Desc6 = CStr(tmpRecordset_Info.Fields("Desc6").Value)
1349:
                vchData.GridInfoConsumed(MRow).Desc7 = CStr(tmpRecordset_Info.Fields("Desc7").Value)
1350:
                vchData.GridInfoConsumed(MRow).Desc8 = CStr(tmpRecordset_Info.Fields("Desc8").Value)
1351:

                vchData.GridInfoConsumed(MRow).Desc9 = CStr(tmpRecordset_Info.Fields("Desc9").Value)
1352:
                vchData.GridInfoConsumed(MRow).Desc10 = CStr(tmpRecordset_Info.Fields("Desc10").Value)
1353:
1354:
1355:
                vchData.GridInfoConsumed(MRow).Desc11 = CStr(tmpRecordset_Info.Fields("Desc11").Value)
1356:
                vchData.GridInfoConsumed(MRow).Desc12 = CStr(tmpRecordset_Info.Fields("Desc12").Value)
1357:
                vchData.GridInfoConsumed(MRow).Desc13 = CStr(tmpRecordset_Info.Fields("Desc13").Value)
1358:
                vchData.GridInfoConsumed(MRow).Desc14 = CStr(tmpRecordset_Info.Fields("Desc14").Value)
1359:
                vchData.GridInfoConsumed(MRow).Desc15 = CStr(tmpRecordset_Info.Fields("Desc15").Value)
1360:
                vchData.GridInfoConsumed(MRow).Desc16 = CStr(tmpRecordset_Info.Fields("Desc16").Value)
1361:
                vchData.GridInfoConsumed(MRow).Desc17 = CStr(tmpRecordset_Info.Fields("Desc17").Value)
1362:
                vchData.GridInfoConsumed(MRow).Desc18 = CStr(tmpRecordset_Info.Fields("Desc18").Value)
1363:
                vchData.GridInfoConsumed(MRow).Desc19 = CStr(tmpRecordset_Info.Fields("Desc19").Value)
1364:
                vchData.GridInfoConsumed(MRow).Desc20 = CStr(tmpRecordset_Info.Fields("Desc20").Value)
1365:
1366:
1367:
1368:
                ' NetAmt is read here and again later from the same column, so both assignments
                ' give the same value.
                vchData.GridInfoConsumed(MRow).NetAmt = CDbl(tmpRecordset_Info.Fields("NetAmt").Value)

1369:
                vchData.GridInfoConsumed(MRow).Amount = CDbl(tmpRecordset_Info.Fields("Amount").Value)

1370:
                ' IGST, CGST and SGST rates come first, then their amounts.
                vchData.GridInfoConsumed(MRow).IGSTPer = CDbl(tmpRecordset_Info.Fields("IGSTPer").Value)
1371:
                vchData.GridInfoConsumed(MRow).CGSTPer = CDbl(tmpRecordset_Info.Fields("CGSTPer").Value)
1372:
                vchData.GridInfoConsumed(MRow).SGSTPer = CDbl(tmpRecordset_Info.Fields("SGSTPer").Value)
1373:
1374:
                vchData.GridInfoConsumed(MRow).IGSTAmt = CDbl(tmpRecordset_Info.Fields("IGSTAmt").Value)
1375:
                vchData.GridInfoConsumed(MRow).CGSTAmt = CDbl(tmpRecordset_Info.Fields("CGSTAmt").Value)
1376:
                vchData.GridInfoConsumed(MRow).SGSTAmt = CDbl(tmpRecordset_Info.Fields("SGSTAmt").Value)
1377:
1378:
1379:
                vchData.GridInfoConsumed(MRow).ListPriceMU = CDbl(tmpRecordset_Info.Fields("ListPriceMU").Value)
1380:
                ' Each of the five discounts is a rate paired with an amount (Discount1/DisAmt1
                ' and so on), followed by the totals.
                vchData.GridInfoConsumed(MRow).Discount1 = CDbl(tmpRecordset_Info.Fields("Discount1").Value)
1381:
                vchData.GridInfoConsumed(MRow).DisAmt1 = CDbl(tmpRecordset_Info.Fields("DisAmt1").Value)
1382:
                vchData.GridInfoConsumed(MRow).Discount2 = CDbl(tmpRecordset_Info.Fields("Discount2").Value)
1383:
                vchData.GridInfoConsumed(MRow).DisAmt2 = CDbl(tmpRecordset_Info.Fields("DisAmt2").Value)
1384:
                vchData.GridInfoConsumed(MRow).Discount3 = CDbl(tmpRecordset_Info.Fields("Discount3").Value)
1385:
                vchData.GridInfoConsumed(MRow).DisAmt3 = CDbl(tmpRecordset_Info.Fields("DisAmt3").Value)
1386:
                vchData.GridInfoConsumed(MRow).Discount4 = CDbl(tmpRecordset_Info.Fields("Discount4").Value)
1387:
                vchData.GridInfoConsumed(MRow).DisAmt4 = CDbl(tmpRecordset_Info.Fields("DisAmt4").Value)
1388:
                ' Discount5 is the only discount rate guarded against null. A null keeps the
                ' slot's previous value, while DisAmt5 is still read without a check.
                If Not IsDBNull(tmpRecordset_Info.Fields("Discount5").Value) Then vchData.GridInfoConsumed(MRow).Discount5 = CDbl(tmpRecordset_Info.Fields("Discount5").Value)
1389:
                vchData.GridInfoConsumed(MRow).DisAmt5 = CDbl(tmpRecordset_Info.Fields("DisAmt5").Value)
1390:
                vchData.GridInfoConsumed(MRow).TotalDiscount = CDbl(tmpRecordset_Info.Fields("TotalDiscount").Value)
1391:
                vchData.GridInfoConsumed(MRow).AfterDiscount = CDbl(tmpRecordset_Info.Fields("AfterDiscount").Value)
1392:
1393:
1394:
1395:
1396:
1397:
1398:
1399:
                ' Only the first markup rate and amount are copied here, followed by TotalMarkup.
                ' The five markup account and amount columns are read further down.
                vchData.GridInfoConsumed(MRow).Markup1 = CDbl(tmpRecordset_Info.Fields("Markup1").Value)
1400:
                vchData.GridInfoConsumed(MRow).Markamt1 = CDbl(tmpRecordset_Info.Fields("Markamt1").Value)
1410:
1411:
                vchData.GridInfoConsumed(MRow).TotalMarkup = CDbl(tmpRecordset_Info.Fields("TotalMarkup").Value)
1412:
1413:
                ' Net prices for all units together and per unit, followed by the amount before
                ' tax.
                vchData.GridInfoConsumed(MRow).NetPriceAllUnit = CDbl(tmpRecordset_Info.Fields("NetPriceAllUnit").Value)
1415:
1416:
                vchData.GridInfoConsumed(MRow).NetPriceMU = CDbl(tmpRecordset_Info.Fields("NetPriceMU").Value)
1417:
                vchData.GridInfoConsumed(MRow).NetPriceAU = CDbl(tmpRecordset_Info.Fields("NetPriceAU").Value)
1418:
                vchData.GridInfoConsumed(MRow).NetPriceSU = CDbl(tmpRecordset_Info.Fields("NetPriceSU").Value)

1419:
1420:
                vchData.GridInfoConsumed(MRow).AmtBeforeTax = CDbl(tmpRecordset_Info.Fields("AmtBeforeTax").Value)

1421:
1422:
1424:
                ' The GST rate and amount pairs for IGST, cess, additional cess, CGST and SGST are
                ' read in that order.
                vchData.GridInfoConsumed(MRow).GSTIGST = CDbl(tmpRecordset_Info.Fields("GSTIGST").Value)

1425:
                vchData.GridInfoConsumed(MRow).GSTIGST_AMT = CDbl(tmpRecordset_Info.Fields("GSTIGST_AMT").Value)

1426:
1427:
                vchData.GridInfoConsumed(MRow).CessIGSTPer = CDbl(tmpRecordset_Info.Fields("CessIGSTPer").Value)

1428:
                vchData.GridInfoConsumed(MRow).CessIGSTAmt = CDbl(tmpRecordset_Info.Fields("CessIGSTAmt").Value)

1429:
1430:
                vchData.GridInfoConsumed(MRow).ACessIGSTPer = CDbl(tmpRecordset_Info.Fields("ACessIGSTPer").Value)

1431:
                vchData.GridInfoConsumed(MRow).ACessIGSTAmt = CDbl(tmpRecordset_Info.Fields("ACessIGSTAmt").Value)

1432:
1433:
                vchData.GridInfoConsumed(MRow).GSTCGST = CDbl(tmpRecordset_Info.Fields("GSTCGST").Value)

1434:
                vchData.GridInfoConsumed(MRow).GSTCGST_AMT = CDbl(tmpRecordset_Info.Fields("GSTCGST_AMT").Value)

1435:
1436:
1437:
                vchData.GridInfoConsumed(MRow).GSTSGST = CDbl(tmpRecordset_Info.Fields("GSTSGST").Value)

1438:
                vchData.GridInfoConsumed(MRow).GSTSGST_AMT = CDbl(tmpRecordset_Info.Fields("GSTSGST_AMT").Value)

1439:
1440:
1441:
                ' TaxType is stored as Integer and is followed by the total tax amount.
                vchData.GridInfoConsumed(MRow).TaxType = CInt(tmpRecordset_Info.Fields("TaxType").Value)

1442:
1443:
1458:
1460:
                vchData.GridInfoConsumed(MRow).TaxAmt = CDbl(tmpRecordset_Info.Fields("TaxAmt").Value)
1461:
1462:
1463:
                vchData.GridInfoConsumed(MRow).NetAmt = CDbl(tmpRecordset_Info.Fields("NetAmt").Value)
1464:
                ' HSNCode is copied as a string.
                vchData.GridInfoConsumed(MRow).HSNCode = CStr(tmpRecordset_Info.Fields("HSNCode").Value)
1465:
1466:
                ' Three salesman slots, each with a code, a mode, a percentage and an amount, plus
                ' a flag read with CBool.
                vchData.GridInfoConsumed(MRow).Saleman1 = CInt(tmpRecordset_Info.Fields("Saleman1").Value)
1467:
                vchData.GridInfoConsumed(MRow).Saleman2 = CInt(tmpRecordset_Info.Fields("Saleman2").Value)
1468:
                vchData.GridInfoConsumed(MRow).Saleman3 = CInt(tmpRecordset_Info.Fields("Saleman3").Value)
1469:
                vchData.GridInfoConsumed(MRow).SalemanMode1 = CInt(tmpRecordset_Info.Fields("SalemanMode1").Value)
1470:
                vchData.GridInfoConsumed(MRow).SalemanMode2 = CInt(tmpRecordset_Info.Fields("SalemanMode2").Value)
1471:
                vchData.GridInfoConsumed(MRow).SalemanMode3 = CInt(tmpRecordset_Info.Fields("SalemanMode3").Value)
1472:
                vchData.GridInfoConsumed(MRow).SalemanPer1 = CDbl(tmpRecordset_Info.Fields("SalemanPer1").Value)
1473:
                vchData.GridInfoConsumed(MRow).SalemanPer2 = CDbl(tmpRecordset_Info.Fields("SalemanPer2").Value)
1474:
                vchData.GridInfoConsumed(MRow).SalemanPer3 = CDbl(tmpRecordset_Info.Fields("SalemanPer3").Value)
1475:
                vchData.GridInfoConsumed(MRow).SalemanAmt1 = CDbl(tmpRecordset_Info.Fields("SalemanAmt1").Value)
1476:
                vchData.GridInfoConsumed(MRow).SalemanAmt2 = CDbl(tmpRecordset_Info.Fields("SalemanAmt2").Value)
1477:
                vchData.GridInfoConsumed(MRow).SalemanAmt3 = CDbl(tmpRecordset_Info.Fields("SalemanAmt3").Value)
                vchData.GridInfoConsumed(MRow).SpcSalemanApplied1 = CBool(tmpRecordset_Info.Fields("SpcSalemanApplied1").Value)
                vchData.GridInfoConsumed(MRow).SpcSalemanApplied2 = CBool(tmpRecordset_Info.Fields("SpcSalemanApplied2").Value)
                vchData.GridInfoConsumed(MRow).SpcSalemanApplied3 = CBool(tmpRecordset_Info.Fields("SpcSalemanApplied3").Value)

                ' Foreign-currency counterparts of the taxable, tax and net amounts, together with
                ' the currency code and rate.
                vchData.GridInfoConsumed(MRow).AmtBeforTax_MultiCurr = CDbl(tmpRecordset_Info.Fields("AmtBeforTax_MultiCurr").Value)
                vchData.GridInfoConsumed(MRow).IGSTAmt_MultiCurr = CDbl(tmpRecordset_Info.Fields("IGSTAmt_MultiCurr").Value)
                vchData.GridInfoConsumed(MRow).CessIGSTAmt_MultiCurr = CDbl(tmpRecordset_Info.Fields("CessIGSTAmt_MultiCurr").Value)
                vchData.GridInfoConsumed(MRow).ACessIGSTAmt_MultiCurr = CDbl(tmpRecordset_Info.Fields("ACessIGSTAmt_MultiCurr").Value)
                vchData.GridInfoConsumed(MRow).CGSTAmt_MultiCurr = CDbl(tmpRecordset_Info.Fields("CGSTAmt_MultiCurr").Value)
                vchData.GridInfoConsumed(MRow).SGSTAmt_MultiCurr = CDbl(tmpRecordset_Info.Fields("SGSTAmt_MultiCurr").Value)
                vchData.GridInfoConsumed(MRow).TaxAmt_MultiCurr = CDbl(tmpRecordset_Info.Fields("TaxAmt_MultiCurr").Value)
                vchData.GridInfoConsumed(MRow).NetAmt_MultiCurr = CDbl(tmpRecordset_Info.Fields("NetAmt_MultiCurr").Value)
                vchData.GridInfoConsumed(MRow).CurrencyCode = CLng(tmpRecordset_Info.Fields("CurrencyCode").Value)
                vchData.GridInfoConsumed(MRow).CurrencyRate = CDbl(tmpRecordset_Info.Fields("CurrencyRate").Value)

9500:
                ' Accounts and amounts for the five discounts, then the same for the five markups,
                ' as five parallel Long and Double columns each.
                vchData.GridInfoConsumed(MRow).DiscountAccount1 = CLng(tmpRecordset_Info.Fields("DiscountAccount1").Value)
9501:
                vchData.GridInfoConsumed(MRow).DiscountAccount2 = CLng(tmpRecordset_Info.Fields("DiscountAccount2").Value)
9502:
                vchData.GridInfoConsumed(MRow).DiscountAccount3 = CLng(tmpRecordset_Info.Fields("DiscountAccount3").Value)
9503:
                vchData.GridInfoConsumed(MRow).DiscountAccount4 = CLng(tmpRecordset_Info.Fields("DiscountAccount4").Value)
9504:
                vchData.GridInfoConsumed(MRow).DiscountAccount5 = CLng(tmpRecordset_Info.Fields("DiscountAccount5").Value)

9505:
                vchData.GridInfoConsumed(MRow).MarkupAccount1 = CLng(tmpRecordset_Info.Fields("MarkupAccount1").Value)
9506:
                vchData.GridInfoConsumed(MRow).MarkupAccount2 = CLng(tmpRecordset_Info.Fields("MarkupAccount2").Value)
9507:
                vchData.GridInfoConsumed(MRow).MarkupAccount3 = CLng(tmpRecordset_Info.Fields("MarkupAccount3").Value)
9508:
                vchData.GridInfoConsumed(MRow).MarkupAccount4 = CLng(tmpRecordset_Info.Fields("MarkupAccount4").Value)
9509:
                vchData.GridInfoConsumed(MRow).MarkupAccount5 = CLng(tmpRecordset_Info.Fields("MarkupAccount5").Value)

9510:
                vchData.GridInfoConsumed(MRow).DiscountAmount1 = CDbl(tmpRecordset_Info.Fields("DiscountAmount1").Value)
9511:
                vchData.GridInfoConsumed(MRow).DiscountAmount2 = CDbl(tmpRecordset_Info.Fields("DiscountAmount2").Value)
9512:
                vchData.GridInfoConsumed(MRow).DiscountAmount3 = CDbl(tmpRecordset_Info.Fields("DiscountAmount3").Value)
9513:
                vchData.GridInfoConsumed(MRow).DiscountAmount4 = CDbl(tmpRecordset_Info.Fields("DiscountAmount4").Value)
9514:
                vchData.GridInfoConsumed(MRow).DiscountAmount5 = CDbl(tmpRecordset_Info.Fields("DiscountAmount5").Value)

9515:
                vchData.GridInfoConsumed(MRow).MarkupAmount1 = CDbl(tmpRecordset_Info.Fields("MarkupAmount1").Value)
9516:
                vchData.GridInfoConsumed(MRow).MarkupAmount2 = CDbl(tmpRecordset_Info.Fields("MarkupAmount2").Value)
9517:
                vchData.GridInfoConsumed(MRow).MarkupAmount3 = CDbl(tmpRecordset_Info.Fields("MarkupAmount3").Value)
9518:
                vchData.GridInfoConsumed(MRow).MarkupAmount4 = CDbl(tmpRecordset_Info.Fields("MarkupAmount4").Value)
9519:
                vchData.GridInfoConsumed(MRow).MarkupAmount5 = CDbl(tmpRecordset_Info.Fields("MarkupAmount5").Value)

9520:
                ' Tax categories recorded for the item, then the tax values used for account
                ' posting, for IGST, CGST and SGST.
                vchData.GridInfoConsumed(MRow).ItemOrginalTaxCategory_IGST = CDbl(tmpRecordset_Info.Fields("ItemOrginalTaxCategory_IGST").Value)
9521:
                vchData.GridInfoConsumed(MRow).ItemOrginalTaxCategory_CGST = CDbl(tmpRecordset_Info.Fields("ItemOrginalTaxCategory_CGST").Value)
9522:
                vchData.GridInfoConsumed(MRow).ItemOrginalTaxCategory_SGST = CDbl(tmpRecordset_Info.Fields("ItemOrginalTaxCategory_SGST").Value)

9523:
                vchData.GridInfoConsumed(MRow).AccPostTax_IGST = CDbl(tmpRecordset_Info.Fields("AccPostTax_IGST").Value)
9524:
                vchData.GridInfoConsumed(MRow).AccPostTax_CGST = CDbl(tmpRecordset_Info.Fields("AccPostTax_CGST").Value)
9525:
                vchData.GridInfoConsumed(MRow).AccPostTax_SGST = CDbl(tmpRecordset_Info.Fields("AccPostTax_SGST").Value)

                ' Item amount and cost price after the bill sundry adjustment, and the price-list
                ' number.
                vchData.GridInfoConsumed(MRow).ItemAfterBSundryAdjustment = CDbl(tmpRecordset_Info.Fields("ItemAfterBSundryAdjustment").Value)
9526:
                vchData.GridInfoConsumed(MRow).ItemCostPriceBSundryAdjustment = CDbl(tmpRecordset_Info.Fields("ItemCostPriceBSundryAdjustment").Value)
9527:
                vchData.GridInfoConsumed(MRow).ItemMultiPriceLst = CInt(tmpRecordset_Info.Fields("ItemMultiPriceLst").Value)

9528:
                ' Quantities including free quantity, for main, alternate and sub units.
                vchData.GridInfoConsumed(MRow).MainQtyPlusFreeQty = CDbl(tmpRecordset_Info.Fields("MainQtyPlusFreeQty").Value)
9529:
                vchData.GridInfoConsumed(MRow).AltQtyPlusFreeQty = CDbl(tmpRecordset_Info.Fields("AltQtyPlusFreeQty").Value)
9530:
                vchData.GridInfoConsumed(MRow).SubQtyPlusFreeQty = CDbl(tmpRecordset_Info.Fields("SubQtyPlusFreeQty").Value)

                ' Billed quantities and billed free quantities for each unit.
                vchData.GridInfoConsumed(MRow).BillMainQty = CDbl(tmpRecordset_Info.Fields("BillMainQty").Value)
                vchData.GridInfoConsumed(MRow).BillAltQty = CDbl(tmpRecordset_Info.Fields("BillAltQty").Value)
                vchData.GridInfoConsumed(MRow).BillSubQty = CDbl(tmpRecordset_Info.Fields("BillSubQty").Value)

                vchData.GridInfoConsumed(MRow).BillFreeMU = CDbl(tmpRecordset_Info.Fields("BillFreeMU").Value)
                vchData.GridInfoConsumed(MRow).BillFreeAU = CDbl(tmpRecordset_Info.Fields("BillFreeAU").Value)
                vchData.GridInfoConsumed(MRow).BillFreeSU = CDbl(tmpRecordset_Info.Fields("BillFreeSU").Value)

                ' These fields are filled from the columns whose names end in MU, AU and SU.
                vchData.GridInfoConsumed(MRow).BillMainPlusFree = CDbl(tmpRecordset_Info.Fields("BillMainPlusFreeMU").Value)
                vchData.GridInfoConsumed(MRow).BillAltPlusFree = CDbl(tmpRecordset_Info.Fields("BillAltPlusFreeAU").Value)
                vchData.GridInfoConsumed(MRow).BillSubPlusFree = CDbl(tmpRecordset_Info.Fields("BillSubPlusFreeSU").Value)


                ' The QC quantities are copied only when present. A null keeps the slot's previous
                ' value.
                If Not IsDBNull(tmpRecordset_Info.Fields("QCMainQty").Value) Then vchData.GridInfoConsumed(MRow).QCMainQty = CDbl(tmpRecordset_Info.Fields("QCMainQty").Value)
                If Not IsDBNull(tmpRecordset_Info.Fields("QCAltQty").Value) Then vchData.GridInfoConsumed(MRow).QCAltQty = CDbl(tmpRecordset_Info.Fields("QCAltQty").Value)
                If Not IsDBNull(tmpRecordset_Info.Fields("QCSubQty").Value) Then vchData.GridInfoConsumed(MRow).QCSubQty = CDbl(tmpRecordset_Info.Fields("QCSubQty").Value)

                vchData.GridInfoConsumed(MRow).ItemCostPriceBSundryAdjustment = CDbl(tmpRecordset_Info.Fields("ItemCostPriceBSundryAdjustment").Value)
                ' The three notional columns are loaded together, and only when NotionalPer is
                ' non-null. Otherwise all three keep their previous values.
                If Not IsDBNull(tmpRecordset_Info.Fields("NotionalPer").Value) Then
                    vchData.GridInfoConsumed(MRow).NotionalPer = CDbl(tmpRecordset_Info.Fields("NotionalPer").Value)
                    vchData.GridInfoConsumed(MRow).NotionalCalculateOn = CDbl(tmpRecordset_Info.Fields("NotionalCalculateOn").Value)
                    vchData.GridInfoConsumed(MRow).NotionalAmt = CDbl(tmpRecordset_Info.Fields("NotionalAmt").Value)
                End If
                ' Reference group and its credit days close the copy for this row.
                vchData.GridInfoConsumed(MRow).GrdTag_RefGrp = CLng(tmpRecordset_Info.Fields("GrdTag_RefGrp").Value)
9532:
                vchData.GridInfoConsumed(MRow).GrdTag_RefGrpCreditDays = CDbl(tmpRecordset_Info.Fields("GrdTag_RefGrpCreditDays").Value)

                ' Moves to the next slot. In the full load, slots therefore follow result order
                ' even if tran2 SrNo values are not consecutive.
                MRow = MRow + 1

                tmpRecordset_Info.MoveNext()

            Loop
            ' Reached only when no error occurred. On the error path the tran2 recordset is left
            ' as it was.
            tmpRecordset_Info.Close()

        Catch ex As Exception
            ' Err.Erl gives the last numeric line label passed before the error, so the message
            ' box title shows which step failed. Rows already copied stay in the array, and later
            ' rows are not loaded.
            MsgBox(Err.Description, , Err.Erl)
        End Try

    End Sub

End Class
