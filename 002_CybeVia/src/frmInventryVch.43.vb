' Rebuilds the consumed-item rows of an inventory voucher in vchData.GridInfoConsumed from
' temporary tables keyed by FormID, either one slot or every slot at once. Each consumed row is
' read from tran2, where its SrNo is the slot index plus 1000. Its additional-field entries come
' from AddFldInfo, and its material-centre and bin splits come from VchBinItem. Every bin entry is
' then passed to a series of detail loaders (serial number, MRP, parameter, batch, job id, bundle
' and, for some voucher types, labour) that fill it further. The load also reads form state
' (InventryVchtype, txtMode, txtMatCent, txtVchNo and a cell of KpGridW1) and copies header values
' from vchData into each slot.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports C1.C1Excel
Imports GALRAZO
Imports System.Security
Imports System.ComponentModel
Imports DevExpress.XtraReports.UI
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Object
Imports Word = Microsoft.Office.Interop.Word
Imports Excel = Microsoft.Office.Interop.Excel
Imports DevExpress.XtraBars
Imports DevExpress.LookAndFeel
Imports DevExpress.Skins

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form
#Region "Loading Data from Insert Grid"

    ''' <summary>
    ''' Passing a rowIndex below 1000 reloads only that slot. Leaving the default of 1000, or
    ''' passing anything higher, clears GridInfoConsumed and reloads every consumed row. Because
    ''' rowIndex is ByRef, after a load that read at least one row the caller's variable holds the
    ''' last SrNo read, not the index it passed in. For example, it holds 1004 after reloading slot
    ''' 4.
    ''' </summary>
    Private Sub CvsetLoadDataFromInsertGrid_Consumed(Optional ByRef rowIndex As Integer = 1000)
        ' Any runtime error jumps to ERR1, which reports it and ends the Sub. Rows already copied
        ' into GridInfoConsumed stay there, so a failed load can leave a mix of newly read slots
        ' and slots from earlier.
        On Error GoTo ERR1
        Dim TsqlR As ADODB.Recordset
        Dim TSqlR1 As ADODB.Recordset
        Dim TsqlR2 As ADODB.Recordset
        Dim Tsql As String
        Dim i As Integer
        Dim j As Integer
        Dim TSqlR10 As ADODB.Recordset
        Dim udtMasterItemTmp As NewMasterService.udtMasterItem
        Dim TDate As Date
        Dim TAns1 As Long
        Dim TAns2 As String
        Dim TAns3 As Double
        Dim SQLRs As ADODB.Recordset
        Dim Sql As String
        Dim TSqlR4 As ADODB.Recordset

        ' The recordsets are created up front so that TsqlR1.State can be read on the first pass
        ' of the loop. This matters in a full load, where no query has been run into TsqlR1 yet.
        ' Without the New, the State check would be made on Nothing and fail.
        TsqlR = New ADODB.Recordset
        TsqlR.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        TsqlR1 = New ADODB.Recordset
        TsqlR1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        TsqlR2 = New ADODB.Recordset
        TsqlR2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        TSqlR10 = New ADODB.Recordset
        TSqlR10.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Consumed rows sit in tran2 at SrNo = slot index + 1000, so slot 3 is read from SrNo
        ' 1003. The same offset keys AddFldInfo through GridRowIndex.
        If rowIndex < 1000 Then
            Tsql = "SELECT *  FROM  tran2  where  FormID = '" & FormID & "' and  Srno = " & rowIndex + 1000 & ""
            TsqlR = C_EQ.RunTmpSqlQueryExecute(Tsql, 1)
            Tsql = "SELECT *  FROM  AddFldInfo  where  FormID = '" & FormID & "' and  GridRowIndex = " & rowIndex + 1000 & ""
            TsqlR1 = C_EQ.RunTmpSqlQueryExecute(Tsql, 1)

            ' This path does not resize GridInfoConsumed, so the array must already reach index
            ' rowIndex before the call is made.
            j = rowIndex
        Else
            ' After the plain ReDim, GridInfoConsumed holds 1000 default slots, indices 0 to 999.
            ' Nothing from a previous load survives into a full reload, including the nested Info
            ' and bin arrays.
            ReDim Preserve vchData.GridInfoConsumed(999)
            ReDim vchData.GridInfoConsumed(999)
            j = 0
            ' SrNo > 999 selects exactly the offset rows, in slot order. Only SrNo values from
            ' 1000 to 1999 fit the 1000 slots; a higher SrNo maps past index 999 and sends control
            ' to ERR1.
            Tsql = "SELECT *  FROM  tran2  where  FormID = '" & FormID & "' and  SrNo > 999 order by SrNo"
            TsqlR = C_EQ.RunTmpSqlQueryExecute(Tsql, 1)
        End If

        i = 1
        Do While Not TsqlR.EOF
            ' This overwrites the ByRef parameter, and the overwritten value is what the caller
            ' sees after return.
            rowIndex = TsqlR.Fields("Srno").Value
            ' The slot comes from SrNo rather than from a running count, so gaps are kept. For
            ' example, SrNo 1000 and 1003 fill slots 0 and 3 and leave slots 1 and 2 at their
            ' defaults.
            j = rowIndex - 1000
            Dim I1 As Integer
            I1 = 0
            ' Closing first lets the same recordset object be reused for each row's AddFldInfo
            ' query. In a single-row load this also discards the AddFldInfo result opened before
            ' the loop.
            If TsqlR1.State = ADODB.ObjectStateEnum.adStateOpen Then
                TsqlR1.Close()
            End If
            ' rowIndex already holds the SrNo here, so the key is the SrNo itself, as in the
            ' single-row load. For example, SrNo 1004 reads GridRowIndex 1004.
            Tsql = "SELECT *  FROM  AddFldInfo  where  FormID = '" & FormID & "' and  GridRowIndex = " & rowIndex & ""
            TsqlR1 = C_EQ.RunTmpSqlQueryReturn(Tsql, 1)
            ' Info grows by one entry per AddFldInfo row, so three rows give Info(0) to Info(2).
            ' With no rows the loop never runs, and any Info array already on the slot is left as
            ' it was.
            Do While Not TsqlR1.EOF
                ReDim Preserve vchData.GridInfoConsumed(j).udtAddFieldMultiple.Info(I1)
                vchData.GridInfoConsumed(j).udtAddFieldMultiple.Info(I1).AddfldNumber1 = TsqlR1.Fields("AddFld1").Value
                vchData.GridInfoConsumed(j).udtAddFieldMultiple.Info(I1).AddfldNumber2 = TsqlR1.Fields("AddFld2").Value
                vchData.GridInfoConsumed(j).udtAddFieldMultiple.Info(I1).AddfldNumber3 = TsqlR1.Fields("AddFld3").Value
                vchData.GridInfoConsumed(j).udtAddFieldMultiple.Info(I1).CopyToResult = TsqlR1.Fields("CopyToResult").Value
                I1 = I1 + 1
                TsqlR1.MoveNext()
            Loop

            ' Bin entries use a key one above the tran2 SrNo. SrNo 1004 gives j = 4 and reads
            ' GridSrNo 1005, which is the same value later stored in the slot's SrNo.
            Tsql = "SELECT *  FROM  VchBinItem  where  FormID = '" & FormID & "' and  GridSrNo = " & j + 1001 & ""
            TsqlR2 = C_EQ.RunTmpSqlQueryExecute(Tsql, 1)
            Dim K As Integer
            K = 0
            Do While Not TsqlR2.EOF
                ' The entry is allocated before the voucher-type test. For a voucher type in
                ' neither list below, it stays at its defaults and no detail loaders run for it.
                ReDim Preserve vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K)

                ' These voucher types keep bin quantities and amounts with the opposite sign, so
                ' every v column is negated before formatting. A stored v1 of -12 becomes MainQty
                ' 12, with ConfInventoryVij.QtyDecimal passed as KPCurrencyFormat's second
                ' argument.
                If (InventryVchtype = 9 Or InventryVchtype = 40 Or InventryVchtype = 41 _
                    Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 10) Then
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).SrNo = TsqlR2.Fields("SrNo").Value
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).GridSrNo = TsqlR2.Fields("GridSrNo").Value
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).MCCode = TsqlR2.Fields("MasterCode1").Value
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin = TsqlR2.Fields("MasterCode2").Value
                    ' A null TargetBin falls back to the entry's own Bin, so in this branch
                    ' TargetBin is always filled once Bin has been read.
                    If Not IsDBNull(TsqlR2.Fields("TargetBin").Value) Then
                        vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).TargetBin = TsqlR2.Fields("TargetBin").Value
                    Else
                        vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).TargetBin = vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin
                    End If
                    ' Amount, Discount and NetAmt pass 2 as the second argument to
                    ' KPCurrencyFormat. The three quantities pass their own configured values:
                    ' QtyDecimal, AltQtyDecimal and SubUnitDecimal.
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).MainQty = KPCurrencyFormat(TsqlR2.Fields("v1").Value * (-1), ConfInventoryVij.QtyDecimal)
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).AltQty = KPCurrencyFormat(TsqlR2.Fields("v2").Value * (-1), ConfInventoryVij.AltQtyDecimal)
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).SubQty = KPCurrencyFormat(TsqlR2.Fields("v3").Value * (-1), ConfInventoryVij.SubUnitDecimal)
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Amount = KPCurrencyFormat(TsqlR2.Fields("v4").Value * (-1), 2)
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Discount = KPCurrencyFormat(TsqlR2.Fields("v5").Value * (-1), 2)
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).NetAmt = KPCurrencyFormat(TsqlR2.Fields("v6").Value * (-1), 2)

                    ' Each detail loader gets the slot index j, the bin entry just filled and its
                    ' Bin code. This is why they run only after MCCode, Bin and the amounts above
                    ' have been set.
                    Call GetSerialNumberDetails(j, vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K), vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin)
                    Call GetMRPWiseDetails(j, vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K), vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin)
                    Call GetParameterDetails(j, vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K), vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin)
                    Call GetBatchDetails(j, vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K), vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin)
                    ' GetLabourDetails is called only for this group of voucher types; the second
                    ' group below does not call it.
                    Call GetLabourDetails(j, vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K), vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin)

                    Call GetJobIdDetails(j, vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K))
                    ' When EnableBundle is True, exactly one bundle loader runs, chosen by
                    ' MaintainUID: the UID loader when it is True, the plain one when it is False.
                    ' When EnableBundle is False, neither runs.
                    If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then
                        Call GetBundleUIDDetails(j, vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K), vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin)
                    End If
                    If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then
                        Call GetBundleDetails(j, vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K), vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin)
                    End If

                ElseIf (InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 3 Or InventryVchtype = 6 Or InventryVchtype = 7) Then
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).SrNo = TsqlR2.Fields("SrNo").Value
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).GridSrNo = TsqlR2.Fields("GridSrNo").Value
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).MCCode = TsqlR2.Fields("MasterCode1").Value
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin = TsqlR2.Fields("MasterCode2").Value
                    If Not IsDBNull(TsqlR2.Fields("TargetBin").Value) Then
                        vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).TargetBin = TsqlR2.Fields("TargetBin").Value
                    Else
                        vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).TargetBin = vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin
                    End If

                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).MainQty = KPCurrencyFormat(TsqlR2.Fields("v1").Value, ConfInventoryVij.QtyDecimal)
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).AltQty = KPCurrencyFormat(TsqlR2.Fields("v2").Value, ConfInventoryVij.AltQtyDecimal)
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).SubQty = KPCurrencyFormat(TsqlR2.Fields("v3").Value, ConfInventoryVij.SubUnitDecimal)
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Amount = KPCurrencyFormat(TsqlR2.Fields("v4").Value, 2)
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Discount = KPCurrencyFormat(TsqlR2.Fields("v5").Value, 2)
                    vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).NetAmt = KPCurrencyFormat(TsqlR2.Fields("v6").Value, 2)

                    Call GetSerialNumberDetails(j, vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K), vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin)
                    Call GetMRPWiseDetails(j, vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K), vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin)
                    Call GetParameterDetails(j, vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K), vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin)
                    Call GetBatchDetails(j, vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K), vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin)
                    Call GetJobIdDetails(j, vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K))
                    If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then
                        Call GetBundleUIDDetails(j, vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K), vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin)
                    End If
                    If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then
                        Call GetBundleDetails(j, vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K), vchData.GridInfoConsumed(j).udtVchItemMCBinRef(K).Bin)
                    End If
                End If
                K = K + 1
                TsqlR2.MoveNext()

            Loop
            ' TsqlR2 is closed per row so the next row's VchBinItem query can open into it again.
            TsqlR2.Close()

            ' The stored SrNo is one above the tran2 SrNo, so 1004 becomes 1005. This matches the
            ' GridSrNo used for VchBinItem above.
            vchData.GridInfoConsumed(j).SrNo = TsqlR.Fields("SrNo").Value + 1

            ' A null TranType, SeriesCode or ItemCode leaves the slot's current value in place.
            ' That value is a default after a full-load clear, or whatever the slot already held
            ' in a single-row reload.
            If Not IsDBNull(TsqlR.Fields("TranType").Value) Then
                vchData.GridInfoConsumed(j).TranType = TsqlR.Fields("TranType").Value
            End If

            If Not IsDBNull(TsqlR.Fields("SeriesCode").Value) Then
                vchData.GridInfoConsumed(j).SeriesCode = TsqlR.Fields("SeriesCode").Value
            End If

            If Not IsDBNull(TsqlR.Fields("ItemCode").Value) Then
                vchData.GridInfoConsumed(j).ItemCode = TsqlR.Fields("ItemCode").Value
            End If

            ' When the row carries no stock flag, the item master is loaded to obtain MaintainStk.
            ' The local v variables are the arguments LoadItemInfo_Vch takes, seeded with fixed
            ' starting values and the voucher's party, type and date.
            If IsDBNull(TsqlR.Fields("ItemMaintainStkBalance").Value) = True Then
                Dim vItemC As Long = TsqlR.Fields("ItemCode").Value
                Dim vErr As String = ""
                Dim vShowErrDialog As Boolean = True
                Dim vValidTillDt As Boolean = False
                Dim vAutoSave As Long = 0
                Dim vItemMaintainStock As Boolean = False
                Dim vItemMaintainMCBinQty As Boolean = False
                Dim vStkEffect As Long = 201
                Dim vCurrentItemBarcode As String = ""
                Dim vCurrentItemBarcodeDT As String = ""
                Dim vCBComment As String = ""
                Dim vSelectAt As Integer = 1
                Dim udtMasterItem1 As New NewMasterService.udtMasterItem
                ' The price-list value is read from grid row tmpR1 as it stands when this runs,
                ' not from a row derived from j. The same cell receives vMultiPriceLst after the
                ' call.
                Dim vMultiPriceLst As Integer = KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMultiPriceLst).Value
                udtMasterItem1 = NewMasterService.LoadItemInfo_Vch(vItemC, vErr, vShowErrDialog, vchData.Party, vchData.VchType, vchData.VchDate, vMultiPriceLst, vValidTillDt, vAutoSave, vItemMaintainStock, vItemMaintainMCBinQty, vStkEffect, vCurrentItemBarcode, vCurrentItemBarcodeDT, vCBComment, vSelectAt)

                KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemMultiPriceLst).Value = vMultiPriceLst

                udtMasterItemTmp = udtMasterItem1
                vchData.GridInfoConsumed(j).ItemMaintainStkBalance = udtMasterItemTmp.MaintainStk

            Else
                ' A stored flag is used as is, which skips the item-master lookup entirely.
                vchData.GridInfoConsumed(j).ItemMaintainStkBalance = TsqlR.Fields("ItemMaintainStkBalance").Value
            End If
1214:       vchData.GridInfoConsumed(j).VchType = vchData.VchType
            ' VchDate falls back to the header VchDate when null.
            If Not IsDBNull(TsqlR.Fields("VchDate").Value) Then
1215:           vchData.GridInfoConsumed(j).VchDate = TsqlR.Fields("VchDate").Value
            Else
                vchData.GridInfoConsumed(j).VchDate = vchData.VchDate
            End If

            If Not IsDBNull(TsqlR.Fields("VchDualDate").Value) Then
                vchData.GridInfoConsumed(j).VchDualDate = TsqlR.Fields("VchDualDate").Value
            Else
                ' A null dual date also falls back to the header VchDate, so the slot gets the
                ' voucher date rather than a separate dual date.
                vchData.GridInfoConsumed(j).VchDualDate = vchData.VchDate
            End If

1216:       vchData.GridInfoConsumed(j).VchCode = vchData.VchCode

            ' A null Vchno takes the number currently shown in the voucher-number box.
            If Not IsDBNull(TsqlR.Fields("Vchno").Value) Then
1217:           vchData.GridInfoConsumed(j).Vchno = TsqlR.Fields("Vchno").Value
            Else
                vchData.GridInfoConsumed(j).Vchno = txtVchNo.TextBox1.Text
            End If

            ' RecType is set only for the mode and voucher-type pairs tested here and in the next
            ' If. Every other combination leaves it unchanged.
            If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = vchtype.DeliveryNote Then
                vchData.GridInfoConsumed(j).RecType = RecordType.Bill
            ElseIf txtMode.TextBox1.Text = "Challan Reversal" And InventryVchtype = vchtype.Bill Or InventryVchtype = vchtype.BillReversal Then
                vchData.GridInfoConsumed(j).RecType = RecordType.Bill
            End If

            ' Against Challan on a purchase, and Challan Reversal on a goods receipt, both mark
            ' the row as GR.
            If txtMode.TextBox1.Text = "Against Challan" And InventryVchtype = vchtype.Purchase Then
                vchData.GridInfoConsumed(j).RecType = RecordType.GR
            ElseIf txtMode.TextBox1.Text = "Challan Reversal" And InventryVchtype = vchtype.GoodsReciept Then
                vchData.GridInfoConsumed(j).RecType = RecordType.GR
            End If

            ' The unit and account codes are kept as read. Each is also turned into a display name
            ' through C_MS.MasterCode2Name just below.
            vchData.GridInfoConsumed(j).MainUnit = TsqlR.Fields("MainUnit").Value
            vchData.GridInfoConsumed(j).AltUnit = TsqlR.Fields("AltUnit").Value
            vchData.GridInfoConsumed(j).SubUnit = TsqlR.Fields("SubUnit").Value
            vchData.GridInfoConsumed(j).ItemName = TsqlR.Fields("ItemName").Value
            vchData.GridInfoConsumed(j).MatCentName = TsqlR.Fields("MCName").Value

            vchData.GridInfoConsumed(j).MainUnitName = C_MS.MasterCode2Name(TsqlR.Fields("MainUnit").Value)

            vchData.GridInfoConsumed(j).AltUnitName = C_MS.MasterCode2Name(TsqlR.Fields("AltUnit").Value)
            vchData.GridInfoConsumed(j).SubUnitName = C_MS.MasterCode2Name(TsqlR.Fields("SubUnit").Value)

            vchData.GridInfoConsumed(j).AccPostName_name = C_MS.MasterCode2Name(TsqlR.Fields("AccPostName").Value)

            ' FreeUnitName always copies MainUnitName, independent of the FreeUnit code chosen
            ' further down.
            vchData.GridInfoConsumed(j).FreeUnitName = vchData.GridInfoConsumed(j).MainUnitName

            vchData.GridInfoConsumed(j).PerUnitSelectionName = C_MS.MasterCode2Name(TsqlR.Fields("PerUnitSelection").Value)
            vchData.GridInfoConsumed(j).GrdTag_UnitName = C_MS.MasterCode2Name(TsqlR.Fields("GrdTag_Unit").Value)
            vchData.GridInfoConsumed(j).AccPostName = TsqlR.Fields("AccPostName").Value


            If Not IsDBNull(TsqlR.Fields("UnitSelection").Value) Then
                vchData.GridInfoConsumed(j).RatePerUnit = TsqlR.Fields("ListPriceAllUnit").Value
            Else
                vchData.GridInfoConsumed(j).RatePerUnit = TsqlR.Fields("ListPriceAllUnit").Value
            End If

            vchData.GridInfoConsumed(j).PerUnitSelection = TsqlR.Fields("PerUnitSelection").Value
            ' A null FreeUnit falls back to GrdTag_Unit, so FreeUnit and GrdTag_Unit agree for
            ' such rows.
            If Not IsDBNull(TsqlR.Fields("FreeUnit").Value) Then
                vchData.GridInfoConsumed(j).FreeUnit = TsqlR.Fields("FreeUnit").Value
            Else
                vchData.GridInfoConsumed(j).FreeUnit = TsqlR.Fields("GrdTag_Unit").Value
            End If
            vchData.GridInfoConsumed(j).GrdTag_Unit = TsqlR.Fields("GrdTag_Unit").Value
            vchData.GridInfoConsumed(j).ItemCostPriceBSundryAdjustment = TsqlR.Fields("ItemCostPriceBSundryAdjustment").Value
            vchData.GridInfoConsumed(j).ItemAlias = TsqlR.Fields("ItemAlias").Value

            ' ItemAliasName is set only when AliasSelected is present; otherwise the slot keeps
            ' the name it already had.
            If Not IsDBNull(TsqlR.Fields("AliasSelected").Value) Then
                vchData.GridInfoConsumed(j).ItemAliasName = TsqlR.Fields("AliasSelected").Value
            End If

            vchData.GridInfoConsumed(j).ItemPriceCategory = TsqlR.Fields("ItemPriceCategory").Value

1223:       vchData.GridInfoConsumed(j).ItemDisStrature = TsqlR.Fields("ItemDisStrature").Value

1224:       vchData.GridInfoConsumed(j).ItemMarkStrature = TsqlR.Fields("ItemMarkStrature").Value

1256:       vchData.GridInfoConsumed(j).AddFld1 = TsqlR.Fields("AddFld1").Value

1257:       vchData.GridInfoConsumed(j).AddFld2 = TsqlR.Fields("AddFld2").Value

1258:       vchData.GridInfoConsumed(j).AddFld3 = TsqlR.Fields("AddFld3").Value

1261:       vchData.GridInfoConsumed(j).ItemMRP = TsqlR.Fields("ItemMRP").Value

1266:       vchData.GridInfoConsumed(j).MainQty = TsqlR.Fields("MainQty").Value

1267:
1270:       vchData.GridInfoConsumed(j).FreeMU = TsqlR.Fields("FreeMU").Value

1271:       vchData.GridInfoConsumed(j).ListPriceMU = TsqlR.Fields("ListPriceMU").Value

1272:
1273:       vchData.GridInfoConsumed(j).ConFAU = TsqlR.Fields("ConFAU").Value

1274:
1275:
1276:       vchData.GridInfoConsumed(j).ConFTypeAU = TsqlR.Fields("ConFTypeAU").Value

1286:       vchData.GridInfoConsumed(j).AltQty = TsqlR.Fields("AltQty").Value

1288:       vchData.GridInfoConsumed(j).FreeAU = TsqlR.Fields("FreeAU").Value

1289:       vchData.GridInfoConsumed(j).ListPriceAU = TsqlR.Fields("ListPriceAU").Value

1290:
1291:
1292:       vchData.GridInfoConsumed(j).ConFSU = TsqlR.Fields("ConFSU").Value
            vchData.GridInfoConsumed(j).ConFTypeSU = TsqlR.Fields("ConFTypeSU").Value

1302:
1303:       vchData.GridInfoConsumed(j).SubQty = TsqlR.Fields("SubQty").Value

1305:       vchData.GridInfoConsumed(j).FreeSU = TsqlR.Fields("FreeSU").Value

1306:       vchData.GridInfoConsumed(j).ListPriceSU = TsqlR.Fields("ListPriceSU").Value

1307:
1308:       vchData.GridInfoConsumed(j).ListPriceAllUnit = TsqlR.Fields("ListPriceAllUnit").Value

1310:
1311:       vchData.GridInfoConsumed(j).BCN = TsqlR.Fields("BCN").Value

1312:       vchData.GridInfoConsumed(j).Para1 = TsqlR.Fields("Para1").Value

1313:       vchData.GridInfoConsumed(j).Para2 = TsqlR.Fields("Para2").Value

1314:       vchData.GridInfoConsumed(j).Para3 = TsqlR.Fields("Para3").Value

1315:       vchData.GridInfoConsumed(j).Para4 = TsqlR.Fields("Para4").Value

1316:       vchData.GridInfoConsumed(j).Para5 = TsqlR.Fields("Para5").Value

1317:
1318:
            ' For every voucher type the outcome is the same. A visible material-centre box
            ' supplies the header MatCent, and a hidden one keeps the code stored on the row.
            If (InventryVchtype <> vchtype.Sales) Then
                If txtMatCent.Visible = True Then
                    vchData.GridInfoConsumed(j).MatCentCode = vchData.MatCent
                Else
                    vchData.GridInfoConsumed(j).MatCentCode = TsqlR.Fields("MatCentCode").Value
                End If
            Else
                If InventryVchtype = vchtype.Sales Then
                    If txtMatCent.Visible = True Then
                        vchData.GridInfoConsumed(j).MatCentCode = vchData.MatCent
                    Else
                        vchData.GridInfoConsumed(j).MatCentCode = TsqlR.Fields("MatCentCode").Value
                    End If
                Else
                    If txtMatCent.Visible = True Then
                        vchData.GridInfoConsumed(j).MatCentCode = vchData.Party
                    Else
                        vchData.GridInfoConsumed(j).MatCentCode = TsqlR.Fields("MatCentCode").Value
                    End If
                End If
            End If
            ' FreeQty is copied straight from the row, alongside the per-unit free values FreeMU,
            ' FreeAU and FreeSU read above.
            vchData.GridInfoConsumed(j).FreeQty = TsqlR.Fields("FreeQty").Value

1334:
1335:       vchData.GridInfoConsumed(j).Desc1 = TsqlR.Fields("Desc1").Value

1336:       vchData.GridInfoConsumed(j).Desc2 = TsqlR.Fields("Desc2").Value

1337:       vchData.GridInfoConsumed(j).Desc3 = TsqlR.Fields("Desc3").Value

1338:
1339:
1345:
1346:       vchData.GridInfoConsumed(j).Desc4 = TsqlR.Fields("Desc4").Value

1347:       vchData.GridInfoConsumed(j).Desc5 = TsqlR.Fields("Desc5").Value

1348:       vchData.GridInfoConsumed(j).Desc6 = TsqlR.Fields("Desc6").Value

1349:       vchData.GridInfoConsumed(j).Desc7 = TsqlR.Fields("Desc7").Value

1350:       vchData.GridInfoConsumed(j).Desc8 = TsqlR.Fields("Desc8").Value

1351:       vchData.GridInfoConsumed(j).Desc9 = TsqlR.Fields("Desc9").Value

1352:       vchData.GridInfoConsumed(j).Desc10 = TsqlR.Fields("Desc10").Value

1353:
1354:
1355:       vchData.GridInfoConsumed(j).Desc11 = TsqlR.Fields("Desc11").Value

1356:       vchData.GridInfoConsumed(j).Desc12 = TsqlR.Fields("Desc12").Value

1357:       vchData.GridInfoConsumed(j).Desc13 = TsqlR.Fields("Desc13").Value

1358:       vchData.GridInfoConsumed(j).Desc14 = TsqlR.Fields("Desc14").Value

1359:       vchData.GridInfoConsumed(j).Desc15 = TsqlR.Fields("Desc15").Value

1360:       vchData.GridInfoConsumed(j).Desc16 = TsqlR.Fields("Desc16").Value

1361:       vchData.GridInfoConsumed(j).Desc17 = TsqlR.Fields("Desc17").Value

1362:       vchData.GridInfoConsumed(j).Desc18 = TsqlR.Fields("Desc18").Value

1363:       vchData.GridInfoConsumed(j).Desc19 = TsqlR.Fields("Desc19").Value

1364:       vchData.GridInfoConsumed(j).Desc20 = TsqlR.Fields("Desc20").Value

1365:
1366:
1367:
1368:       vchData.GridInfoConsumed(j).NetAmt = TsqlR.Fields("NetAmt").Value

1369:       vchData.GridInfoConsumed(j).Amount = TsqlR.Fields("Amount").Value

1370:       vchData.GridInfoConsumed(j).IGSTPer = TsqlR.Fields("IGSTPer").Value

1371:       vchData.GridInfoConsumed(j).CGSTPer = TsqlR.Fields("CGSTPer").Value

1372:       vchData.GridInfoConsumed(j).SGSTPer = TsqlR.Fields("SGSTPer").Value

1373:
1374:       vchData.GridInfoConsumed(j).IGSTAmt = TsqlR.Fields("IGSTAmt").Value

1375:       vchData.GridInfoConsumed(j).CGSTAmt = TsqlR.Fields("CGSTAmt").Value

1376:       vchData.GridInfoConsumed(j).SGSTAmt = TsqlR.Fields("SGSTAmt").Value

1377:
1378:
1379:       vchData.GridInfoConsumed(j).ListPriceMU = TsqlR.Fields("ListPriceMU").Value

1380:       vchData.GridInfoConsumed(j).Discount1 = TsqlR.Fields("Discount1").Value

1381:       vchData.GridInfoConsumed(j).DisAmt1 = TsqlR.Fields("DisAmt1").Value

1382:       vchData.GridInfoConsumed(j).Discount2 = TsqlR.Fields("Discount2").Value

1383:       vchData.GridInfoConsumed(j).DisAmt2 = TsqlR.Fields("DisAmt2").Value

1384:       vchData.GridInfoConsumed(j).Discount3 = TsqlR.Fields("Discount3").Value

1385:       vchData.GridInfoConsumed(j).DisAmt3 = TsqlR.Fields("DisAmt3").Value

1386:       vchData.GridInfoConsumed(j).Discount4 = TsqlR.Fields("Discount4").Value

1387:       vchData.GridInfoConsumed(j).DisAmt4 = TsqlR.Fields("DisAmt4").Value

1388:       vchData.GridInfoConsumed(j).Discount5 = TsqlR.Fields("Discount5").Value

1389:       vchData.GridInfoConsumed(j).DisAmt5 = TsqlR.Fields("DisAmt5").Value

1390:       vchData.GridInfoConsumed(j).TotalDiscount = TsqlR.Fields("TotalDiscount").Value

1391:       vchData.GridInfoConsumed(j).AfterDiscount = TsqlR.Fields("AfterDiscount").Value

1392:
1393:
1394:
1395:
1396:
1397:
1398:
1399:       vchData.GridInfoConsumed(j).Markup1 = TsqlR.Fields("Markup1").Value

1400:       vchData.GridInfoConsumed(j).Markamt1 = TsqlR.Fields("Markamt1").Value

1401:       vchData.GridInfoConsumed(j).Markup2 = TsqlR.Fields("Markup2").Value

1402:       vchData.GridInfoConsumed(j).Markamt2 = TsqlR.Fields("Markamt2").Value

1403:       vchData.GridInfoConsumed(j).Markup3 = TsqlR.Fields("Markup3").Value

1404:       vchData.GridInfoConsumed(j).Markamt3 = TsqlR.Fields("Markamt3").Value

1405:       vchData.GridInfoConsumed(j).Markup4 = TsqlR.Fields("Markup4").Value

1406:       vchData.GridInfoConsumed(j).Markamt4 = TsqlR.Fields("Markamt4").Value

1407:       vchData.GridInfoConsumed(j).Markup5 = TsqlR.Fields("Markup5").Value

1408:       vchData.GridInfoConsumed(j).Markamt5 = TsqlR.Fields("Markamt5").Value

1409:
1410:
1411:       vchData.GridInfoConsumed(j).TotalMarkup = TsqlR.Fields("TotalMarkup").Value

1412:
1413:       vchData.GridInfoConsumed(j).NetPriceAllUnit = TsqlR.Fields("NetPriceAllUnit").Value

1415:
1416:       vchData.GridInfoConsumed(j).NetPriceMU = TsqlR.Fields("NetPriceMU").Value

1417:       vchData.GridInfoConsumed(j).NetPriceAU = TsqlR.Fields("NetPriceAU").Value

1418:       vchData.GridInfoConsumed(j).NetPriceSU = TsqlR.Fields("NetPriceSU").Value

1419:
1420:       vchData.GridInfoConsumed(j).AmtBeforeTax = TsqlR.Fields("AmtBeforeTax").Value

1421:
1422:
1424:       vchData.GridInfoConsumed(j).GSTIGST = TsqlR.Fields("GSTIGST").Value

1425:       vchData.GridInfoConsumed(j).GSTIGST_AMT = TsqlR.Fields("GSTIGST_AMT").Value

1426:
1427:       vchData.GridInfoConsumed(j).CessIGSTPer = TsqlR.Fields("CessIGSTPer").Value

1428:       vchData.GridInfoConsumed(j).CessIGSTAmt = TsqlR.Fields("CessIGSTAmt").Value

1429:
1430:       vchData.GridInfoConsumed(j).ACessIGSTPer = TsqlR.Fields("ACessIGSTPer").Value

1431:       vchData.GridInfoConsumed(j).ACessIGSTAmt = TsqlR.Fields("ACessIGSTAmt").Value

1432:
1433:       vchData.GridInfoConsumed(j).GSTCGST = TsqlR.Fields("GSTCGST").Value

1434:       vchData.GridInfoConsumed(j).GSTCGST_AMT = TsqlR.Fields("GSTCGST_AMT").Value

1435:
1436:
1437:       vchData.GridInfoConsumed(j).GSTSGST = TsqlR.Fields("GSTSGST").Value

1438:       vchData.GridInfoConsumed(j).GSTSGST_AMT = TsqlR.Fields("GSTSGST_AMT").Value

1439:
1440:
1441:       vchData.GridInfoConsumed(j).TaxType = TsqlR.Fields("TaxType").Value

1442:
1443:
1458:
1460:       vchData.GridInfoConsumed(j).TaxAmt = TsqlR.Fields("TaxAmt").Value

1461:
1462:
1463:       vchData.GridInfoConsumed(j).NetAmt = TsqlR.Fields("NetAmt").Value

1464:       vchData.GridInfoConsumed(j).HSNCode = TsqlR.Fields("HSNCode").Value

1465:
1466:       vchData.GridInfoConsumed(j).Saleman1 = TsqlR.Fields("Saleman1").Value

1467:       vchData.GridInfoConsumed(j).Saleman2 = TsqlR.Fields("Saleman2").Value

1468:       vchData.GridInfoConsumed(j).Saleman3 = TsqlR.Fields("Saleman3").Value

1469:       vchData.GridInfoConsumed(j).SalemanMode1 = TsqlR.Fields("SalemanMode1").Value

1470:       vchData.GridInfoConsumed(j).SalemanMode2 = TsqlR.Fields("SalemanMode2").Value

1471:       vchData.GridInfoConsumed(j).SalemanMode3 = TsqlR.Fields("SalemanMode3").Value

1472:       vchData.GridInfoConsumed(j).SalemanPer1 = TsqlR.Fields("SalemanPer1").Value

1473:       vchData.GridInfoConsumed(j).SalemanPer2 = TsqlR.Fields("SalemanPer2").Value

1474:       vchData.GridInfoConsumed(j).SalemanPer3 = TsqlR.Fields("SalemanPer3").Value

1475:       vchData.GridInfoConsumed(j).SalemanAmt1 = TsqlR.Fields("SalemanAmt1").Value

1476:       vchData.GridInfoConsumed(j).SalemanAmt2 = TsqlR.Fields("SalemanAmt2").Value

1477:       vchData.GridInfoConsumed(j).SalemanAmt3 = TsqlR.Fields("SalemanAmt3").Value

            ' The three special-salesman flags pair with the three numbered salesman sets copied
            ' just before, and each is copied one to one.
            vchData.GridInfoConsumed(j).SpcSalemanApplied1 = TsqlR.Fields("SpcSalemanApplied1").Value

            vchData.GridInfoConsumed(j).SpcSalemanApplied2 = TsqlR.Fields("SpcSalemanApplied2").Value

            vchData.GridInfoConsumed(j).SpcSalemanApplied3 = TsqlR.Fields("SpcSalemanApplied3").Value

            ' The _MultiCurr amounts sit beside the base amounts and are copied as stored,
            ' together with the CurrencyCode and CurrencyRate recorded on the row.
            vchData.GridInfoConsumed(j).AmtBeforTax_MultiCurr = TsqlR.Fields("AmtBeforTax_MultiCurr").Value
            vchData.GridInfoConsumed(j).IGSTAmt_MultiCurr = TsqlR.Fields("IGSTAmt_MultiCurr").Value
            vchData.GridInfoConsumed(j).CessIGSTAmt_MultiCurr = TsqlR.Fields("CessIGSTAmt_MultiCurr").Value
            vchData.GridInfoConsumed(j).ACessIGSTAmt_MultiCurr = TsqlR.Fields("ACessIGSTAmt_MultiCurr").Value
            vchData.GridInfoConsumed(j).CGSTAmt_MultiCurr = TsqlR.Fields("CGSTAmt_MultiCurr").Value
            vchData.GridInfoConsumed(j).SGSTAmt_MultiCurr = TsqlR.Fields("SGSTAmt_MultiCurr").Value
            vchData.GridInfoConsumed(j).TaxAmt_MultiCurr = TsqlR.Fields("TaxAmt_MultiCurr").Value
            vchData.GridInfoConsumed(j).NetAmt_MultiCurr = TsqlR.Fields("NetAmt_MultiCurr").Value
            vchData.GridInfoConsumed(j).CurrencyCode = TsqlR.Fields("CurrencyCode").Value
            vchData.GridInfoConsumed(j).CurrencyRate = TsqlR.Fields("CurrencyRate").Value

9500:       vchData.GridInfoConsumed(j).DiscountAccount1 = TsqlR.Fields("DiscountAccount1").Value

9501:       vchData.GridInfoConsumed(j).DiscountAccount2 = TsqlR.Fields("DiscountAccount2").Value

9502:       vchData.GridInfoConsumed(j).DiscountAccount3 = TsqlR.Fields("DiscountAccount3").Value

9503:       vchData.GridInfoConsumed(j).DiscountAccount4 = TsqlR.Fields("DiscountAccount4").Value

9504:       vchData.GridInfoConsumed(j).DiscountAccount5 = TsqlR.Fields("DiscountAccount5").Value

9505:       vchData.GridInfoConsumed(j).MarkupAccount1 = TsqlR.Fields("MarkupAccount1").Value

9506:       vchData.GridInfoConsumed(j).MarkupAccount2 = TsqlR.Fields("MarkupAccount2").Value

9507:       vchData.GridInfoConsumed(j).MarkupAccount3 = TsqlR.Fields("MarkupAccount3").Value

9508:       vchData.GridInfoConsumed(j).MarkupAccount4 = TsqlR.Fields("MarkupAccount4").Value

9509:       vchData.GridInfoConsumed(j).MarkupAccount5 = TsqlR.Fields("MarkupAccount5").Value

9510:       vchData.GridInfoConsumed(j).DiscountAmount1 = TsqlR.Fields("DiscountAmount1").Value

9511:       vchData.GridInfoConsumed(j).DiscountAmount2 = TsqlR.Fields("DiscountAmount2").Value

9512:       vchData.GridInfoConsumed(j).DiscountAmount3 = TsqlR.Fields("DiscountAmount3").Value

9513:       vchData.GridInfoConsumed(j).DiscountAmount4 = TsqlR.Fields("DiscountAmount4").Value

9514:       vchData.GridInfoConsumed(j).DiscountAmount5 = TsqlR.Fields("DiscountAmount5").Value

9515:       vchData.GridInfoConsumed(j).MarkupAmount1 = TsqlR.Fields("MarkupAmount1").Value

9516:       vchData.GridInfoConsumed(j).MarkupAmount2 = TsqlR.Fields("MarkupAmount2").Value

9517:       vchData.GridInfoConsumed(j).MarkupAmount3 = TsqlR.Fields("MarkupAmount3").Value

9518:       vchData.GridInfoConsumed(j).MarkupAmount4 = TsqlR.Fields("MarkupAmount4").Value

9519:       vchData.GridInfoConsumed(j).MarkupAmount5 = TsqlR.Fields("MarkupAmount5").Value

9520:       vchData.GridInfoConsumed(j).ItemOrginalTaxCategory_IGST = TsqlR.Fields("ItemOrginalTaxCategory_IGST").Value

9521:       vchData.GridInfoConsumed(j).ItemOrginalTaxCategory_CGST = TsqlR.Fields("ItemOrginalTaxCategory_CGST").Value

9522:       vchData.GridInfoConsumed(j).ItemOrginalTaxCategory_SGST = TsqlR.Fields("ItemOrginalTaxCategory_SGST").Value

9523:       vchData.GridInfoConsumed(j).AccPostTax_IGST = TsqlR.Fields("AccPostTax_IGST").Value

9524:       vchData.GridInfoConsumed(j).AccPostTax_CGST = TsqlR.Fields("AccPostTax_CGST").Value

9525:       vchData.GridInfoConsumed(j).AccPostTax_SGST = TsqlR.Fields("AccPostTax_SGST").Value

            vchData.GridInfoConsumed(j).ItemAfterBSundryAdjustment = TsqlR.Fields("ItemAfterBSundryAdjustment").Value


9526:       vchData.GridInfoConsumed(j).ItemCostPriceBSundryAdjustment = TsqlR.Fields("ItemCostPriceBSundryAdjustment").Value


9527:       vchData.GridInfoConsumed(j).ItemMultiPriceLst = TsqlR.Fields("ItemMultiPriceLst").Value


9528:       vchData.GridInfoConsumed(j).MainQtyPlusFreeQty = TsqlR.Fields("MainQtyPlusFreeQty").Value

9529:       vchData.GridInfoConsumed(j).AltQtyPlusFreeQty = TsqlR.Fields("AltQtyPlusFreeQty").Value

9530:       vchData.GridInfoConsumed(j).SubQtyPlusFreeQty = TsqlR.Fields("SubQtyPlusFreeQty").Value

            ' The Bill quantities are copied as stored. The three PlusFree values are read from
            ' columns ending in MU, AU and SU into fields without that suffix.
            vchData.GridInfoConsumed(j).BillMainQty = TsqlR.Fields("BillMainQty").Value
            vchData.GridInfoConsumed(j).BillAltQty = TsqlR.Fields("BillAltQty").Value
            vchData.GridInfoConsumed(j).BillSubQty = TsqlR.Fields("BillSubQty").Value
            vchData.GridInfoConsumed(j).BillFreeMU = TsqlR.Fields("BillFreeMU").Value
            vchData.GridInfoConsumed(j).BillFreeAU = TsqlR.Fields("BillFreeAU").Value
            vchData.GridInfoConsumed(j).BillFreeSU = TsqlR.Fields("BillFreeSU").Value
            vchData.GridInfoConsumed(j).BillMainPlusFree = TsqlR.Fields("BillMainPlusFreeMU").Value
            vchData.GridInfoConsumed(j).BillAltPlusFree = TsqlR.Fields("BillAltPlusFreeAU").Value
            vchData.GridInfoConsumed(j).BillSubPlusFree = TsqlR.Fields("BillSubPlusFreeSU").Value

            vchData.GridInfoConsumed(j).ItemCostPriceBSundryAdjustment = TsqlR.Fields("ItemCostPriceBSundryAdjustment").Value
            ' NotionalCalculateOn and NotionalAmt are read only when NotionalPer is present.
            ' Otherwise all three keep the slot's current values.
            If Not IsDBNull(TsqlR.Fields("NotionalPer").Value) Then
                vchData.GridInfoConsumed(j).NotionalPer = TsqlR.Fields("NotionalPer").Value
                vchData.GridInfoConsumed(j).NotionalCalculateOn = TsqlR.Fields("NotionalCalculateOn").Value
                vchData.GridInfoConsumed(j).NotionalAmt = TsqlR.Fields("NotionalAmt").Value
            End If

            ' The reference group and its credit days are the last values copied for this row
            ' before the loop moves on.
            vchData.GridInfoConsumed(j).GrdTag_RefGrp = TsqlR.Fields("GrdTag_RefGrp").Value

9532:       vchData.GridInfoConsumed(j).GrdTag_RefGrpCreditDays = TsqlR.Fields("GrdTag_RefGrpCreditDays").Value

            j = j + 1
            ' MoveNext drives the loop. The slot for the next row is worked out again from its own
            ' SrNo at the top of the loop.
            TsqlR.MoveNext()
        Loop
        ' TsqlR1 is checked before closing because a full load with no tran2 rows never runs a
        ' query into it. TsqlR2 has already been closed inside the loop.
        TsqlR.Close()
        If TsqlR1.State = ADODB.ObjectStateEnum.adStateOpen Then
            TsqlR1.Close()
        End If
        ' Exit Sub keeps a successful load from falling through into the error handler.
        Exit Sub
ERR1:
        ' The error text is shown with Err.Erl as the dialog title. Nothing is retried, and the
        ' Sub ends after the cleanup below.
        MsgBox(Err.Description, , Err.Erl)
        ' Only recordsets that are still open are closed, since the error can happen before or
        ' after any of these queries has run.
        If Not TsqlR1 Is Nothing AndAlso TsqlR1.State = ADODB.ObjectStateEnum.adStateOpen Then
            TsqlR1.Close()
        End If
        If Not TsqlR2 Is Nothing AndAlso TsqlR2.State = ADODB.ObjectStateEnum.adStateOpen Then
            TsqlR2.Close()
        End If
    End Sub

#End Region

End Class
