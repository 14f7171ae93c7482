' Loads the saved bin-level breakdown of one voucher grid row back into vchData.GridInfo.
' GetBinInfo reads the VchBinItem rows for this form and grid row and builds one
' udtVchItemMCBinRef entry per row, choosing the quantity sign by voucher type. For each entry it
' then calls GetParameterDetails and GetJobIdDetails, which fill that same entry in place. Both
' methods depend on form state (vchData, InventryVchtype, FormID and txtVchNo), so the voucher
' code and record types must be set on vchData before loading, because they are copied into every
' parameter entry.
Imports ADODB
Imports System.Math
Partial Public Class frmImportVchFromExcel
    Inherits Form

    ''' <summary>
    ''' Fills OpnItmInfo.udtItmParameterRef with one entry per stored parameter row. OpnItmInfo is
    ''' ByRef, so the caller's array element is changed directly. If the query returns no rows, the
    ''' array is left as it was.
    ''' </summary>
    Private Sub GetParameterDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As MasterStuctures.udtVchItemMCBin, ByRef BinCode As Int64)
        Dim I1 As Integer
        Dim RS1 As Recordset
        Dim QryStr As String
        RS1 = New Recordset
        ' Grid rows are zero-based but ItemSrno is one-based, so grid row 0 reads ItemSrno 1. The
        ' query filters on item serial and voucher type only, not on bin, so every bin entry of
        ' the same grid row receives the same parameter rows.
        QryStr = "SELECT *  FROM VchItemParameterDetails  where  ItemSrno = " & GridRowIndex + 1 & " and  vchtype = " & InventryVchtype & " order by Srno "
        I1 = 0
        RS1 = C_EQ.RunTmpSqlQueryExecute(QryStr, 1)
        Do Until RS1.EOF
            ' ReDim Preserve grows the array by one slot per record and keeps the earlier entries,
            ' so after three records the array holds indexes 0 to 2.
            ReDim Preserve OpnItmInfo.udtItmParameterRef(I1)
            ' Voucher code, type, record types and voucher number come from the current voucher
            ' state and the number text box, not from the stored row.
            OpnItmInfo.udtItmParameterRef(I1).Vchcode = vchData.VchCode
            OpnItmInfo.udtItmParameterRef(I1).Vchtype = InventryVchtype
            OpnItmInfo.udtItmParameterRef(I1).Rectype = vchData.Rectype
            OpnItmInfo.udtItmParameterRef(I1).AdjRectype = vchData.RectypeAdjustID
            OpnItmInfo.udtItmParameterRef(I1).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmParameterRef(I1).ItemSrno = GridRowIndex + 1
            OpnItmInfo.udtItmParameterRef(I1).Dated = RS1.Fields("Dated").Value
            ' ItemCode is copied from the element's MasterCode, so it holds whatever the caller
            ' left in that field.
            OpnItmInfo.udtItmParameterRef(I1).ItemCode = OpnItmInfo.MasterCode
            OpnItmInfo.udtItmParameterRef(I1).MasterCode1 = RS1.Fields("MasterCode1").Value
            OpnItmInfo.udtItmParameterRef(I1).MasterCode2 = RS1.Fields("MasterCode2").Value
            OpnItmInfo.udtItmParameterRef(I1).BinCode = RS1.Fields("BINCode").Value
            OpnItmInfo.udtItmParameterRef(I1).AutoBCN = RS1.Fields("AutoBCN").Value
            ' A null TargetMC falls back to MasterCode1, which makes the target equal to the
            ' source when no separate target was stored.
            If IsDBNull(RS1.Fields("TargetMC").Value) Then
                OpnItmInfo.udtItmParameterRef(I1).TargetMcCode = RS1.Fields("MasterCode1").Value
            Else
                OpnItmInfo.udtItmParameterRef(I1).TargetMcCode = RS1.Fields("TargetMC").Value
            End If
            ' The target bin falls back to the source bin in the same way.
            If IsDBNull(RS1.Fields("TargetBin").Value) Then
                OpnItmInfo.udtItmParameterRef(I1).TargetBinCode = RS1.Fields("BINCode").Value
            Else
                OpnItmInfo.udtItmParameterRef(I1).TargetBinCode = RS1.Fields("TargetBin").Value
            End If
            ' Srno is renumbered consecutively from 1 in query order. Stored Srno values of 4 and
            ' 7 become 1 and 2.
            OpnItmInfo.udtItmParameterRef(I1).Srno = I1 + 1
            OpnItmInfo.udtItmParameterRef(I1).MainQty = RS1.Fields("MainQty").Value
            OpnItmInfo.udtItmParameterRef(I1).AltQty = RS1.Fields("AltQty").Value
            OpnItmInfo.udtItmParameterRef(I1).SubQty = RS1.Fields("SubQty").Value
            OpnItmInfo.udtItmParameterRef(I1).MRP = RS1.Fields("MRP").Value
            ' The sale prices, list price, discount and markup are passed through KPCurrencyFormat
            ' with 2 decimals. MRP and the unit prices on the lines that follow are copied
            ' unformatted.
            OpnItmInfo.udtItmParameterRef(I1).SalePrice1 = KPCurrencyFormat(RS1.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtItmParameterRef(I1).SalePrice2 = KPCurrencyFormat(RS1.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtItmParameterRef(I1).SalePrice3 = KPCurrencyFormat(RS1.Fields("SalePrice3").Value, 2)
            OpnItmInfo.udtItmParameterRef(I1).ListPrice = KPCurrencyFormat(RS1.Fields("ListPrice").Value, 2)
            OpnItmInfo.udtItmParameterRef(I1).Discount = KPCurrencyFormat(RS1.Fields("Discount").Value, 2)
            OpnItmInfo.udtItmParameterRef(I1).Markup = KPCurrencyFormat(RS1.Fields("Markup").Value, 2)
            OpnItmInfo.udtItmParameterRef(I1).MainPrice = RS1.Fields("MainPrice").Value
            OpnItmInfo.udtItmParameterRef(I1).AltPrice = RS1.Fields("AltPrice").Value
            OpnItmInfo.udtItmParameterRef(I1).SubPrice = RS1.Fields("SubPrice").Value
            OpnItmInfo.udtItmParameterRef(I1).Para1 = RS1.Fields("Para1").Value
            OpnItmInfo.udtItmParameterRef(I1).Para2 = RS1.Fields("Para2").Value
            OpnItmInfo.udtItmParameterRef(I1).Para3 = RS1.Fields("Para3").Value
            OpnItmInfo.udtItmParameterRef(I1).Para4 = RS1.Fields("Para4").Value
            OpnItmInfo.udtItmParameterRef(I1).Para5 = RS1.Fields("Para5").Value

            OpnItmInfo.udtItmParameterRef(I1).LotNo = RS1.Fields("LotNo").Value
            OpnItmInfo.udtItmParameterRef(I1).TrackingID = RS1.Fields("TrackingID").Value
            OpnItmInfo.udtItmParameterRef(I1).HSNCode = RS1.Fields("HSNNo").Value
            OpnItmInfo.udtItmParameterRef(I1).ManuFacDate = RS1.Fields("MfgDated").Value
            OpnItmInfo.udtItmParameterRef(I1).ExpiryDate = RS1.Fields("ExpDated").Value
            OpnItmInfo.udtItmParameterRef(I1).BatchNo = RS1.Fields("BatchNo").Value
            OpnItmInfo.udtItmParameterRef(I1).V1 = RS1.Fields("v1").Value
            OpnItmInfo.udtItmParameterRef(I1).V2 = RS1.Fields("v2").Value
            OpnItmInfo.udtItmParameterRef(I1).V3 = RS1.Fields("v3").Value
            OpnItmInfo.udtItmParameterRef(I1).V4 = RS1.Fields("v4").Value
            OpnItmInfo.udtItmParameterRef(I1).V5 = RS1.Fields("v5").Value
            OpnItmInfo.udtItmParameterRef(I1).Narration = RS1.Fields("Narration").Value
            ' BCN is assigned only when the stored value has length. Otherwise the slot keeps the
            ' default value it received from ReDim Preserve.
            If Len(RS1.Fields("BCN").Value) > 0 Then OpnItmInfo.udtItmParameterRef(I1).BCN = RS1.Fields("BCN").Value
            OpnItmInfo.udtItmParameterRef(I1).SupplierName = RS1.Fields("Supplier").Value
            I1 = I1 + 1
            RS1.MoveNext()
        Loop
        ' The recordset is closed only after the loop reaches EOF.
        RS1.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef from the VchBinItem rows saved
    ''' for this form and grid row. The form ID and the one-based grid serial number identify those
    ''' rows.
    ''' </summary>
    Private Sub GetBinInfo(ByVal GridRowIndex As Integer)
        Dim I As Integer
        Dim RS1 As Recordset
        RS1 = New Recordset
        ' Single quotes in FormID are doubled so the value stays inside the SQL string literal.
        ' GridSrNo is one-based, matching ItemSrno in GetParameterDetails.
        RS1 = C_EQ.RunTmpSqlQueryExecute("SELECT *  FROM  VchBinItem  where  FormID = '" & Replace(FormID, "'", "''") & "' and  GridSrNo = " & GridRowIndex + 1, 1)
        I = 0
        Do Until RS1.EOF
            ' The array grows by one slot for each record before the voucher type is checked. For
            ' a voucher type that appears in neither list below, the slot is still added but keeps
            ' its default values.
            ReDim Preserve vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I)
            ' These voucher types read the stored quantities and amounts with their sign flipped.
            If InventryVchtype = VchType.OrderCancellationIN Or InventryVchtype = VchType.ReceiptFromELC _
                Or InventryVchtype = VchType.POSSale Or InventryVchtype = VchType.Sale Or InventryVchtype = VchType.DeliveryOrder _
                Or InventryVchtype = VchType.PurchaseReturn Or InventryVchtype = VchType.JobWorkIssue Or InventryVchtype = VchType.ReceiptFromELC _
                Or InventryVchtype = VchType.POSSale Or InventryVchtype = VchType.Sale Or InventryVchtype = VchType.DeliveryOrder _
                Or InventryVchtype = VchType.SampleOutward Or InventryVchtype = VchType.MNCTransactionsOut Then
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).SrNo = RS1.Fields("SrNo").Value
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).GridSrNo = RS1.Fields("GridSrNo").Value
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).MCCode = RS1.Fields("MasterCode1").Value
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).Bin = RS1.Fields("MasterCode2").Value
                If Not IsDBNull(RS1.Fields("TargetBin").Value) Then
                    vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).TargetBin = RS1.Fields("TargetBin").Value
                Else
                    vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).TargetBin = vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).Bin
                End If

                ' Each of v1 to v6 is multiplied by -1 before formatting. A stored v1 of -5
                ' becomes a MainQty of 5, rounded to QtyDecimal places. Quantities use the
                ' configured quantity decimals, while amount, discount and net amount use 2.
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).MainQty = KPCurrencyFormat(RS1.Fields("v1").Value * -1, GlobalConstant.ConfInventoryVij.QtyDecimal)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).AltQty = KPCurrencyFormat(RS1.Fields("v2").Value * -1, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).SubQty = KPCurrencyFormat(RS1.Fields("v3").Value * -1, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).Amount = KPCurrencyFormat(RS1.Fields("v4").Value * -1, 2)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).Discount = KPCurrencyFormat(RS1.Fields("v5").Value * -1, 2)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).NetAmt = KPCurrencyFormat(RS1.Fields("v6").Value * -1, 2)
                ' The array element itself is passed ByRef, so GetParameterDetails and
                ' GetJobIdDetails write their results straight into the entry just filled. They
                ' must run after MCCode and Bin are set.
                GetParameterDetails(GridRowIndex, vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I), vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).Bin)
                GetJobIdDetails(GridRowIndex, vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I))
                If GlobalConstant.ConfInventoryVij.EnableBundle And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then
                End If
                If GlobalConstant.ConfInventoryVij.EnableBundle And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then
                End If
            ElseIf InventryVchtype = VchType.OpeningStock Or InventryVchtype = VchType.PurchaseOrder Or _
                InventryVchtype = VchType.OrderCancellationOut Or InventryVchtype = VchType.SaleReturn Or _
                InventryVchtype = VchType.FreeSample Or InventryVchtype = VchType.JobWorkReceipt Or _
                InventryVchtype = VchType.InventoryAdjustment Or InventryVchtype = VchType.Purchase Or _
                InventryVchtype = VchType.ExportDeliveryOrder Then
                ' These voucher types keep the stored values with their original sign. Otherwise
                ' the fields are filled exactly as in the branch above.
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).SrNo = RS1.Fields("SrNo").Value
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).GridSrNo = RS1.Fields("GridSrNo").Value
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).MCCode = RS1.Fields("MasterCode1").Value
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).Bin = RS1.Fields("MasterCode2").Value
                If Not IsDBNull(RS1.Fields("TargetBin").Value) Then
                    vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).TargetBin = RS1.Fields("TargetBin").Value
                Else
                    vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).TargetBin = vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).Bin
                End If
                ' Only the sign differs from the branch above. A stored v1 of 12.5 stays 12.5,
                ' formatted to QtyDecimal places.
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).MainQty = KPCurrencyFormat(RS1.Fields("v1").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).AltQty = KPCurrencyFormat(RS1.Fields("v2").Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).SubQty = KPCurrencyFormat(RS1.Fields("v3").Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).Amount = KPCurrencyFormat(RS1.Fields("v4").Value, 2)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).Discount = KPCurrencyFormat(RS1.Fields("v5").Value, 2)
                vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).NetAmt = KPCurrencyFormat(RS1.Fields("v6").Value, 2)
                ' Parameter and job details are attached here in the same way as for the other
                ' voucher types.
                GetParameterDetails(GridRowIndex, vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I), vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I).Bin)
                GetJobIdDetails(GridRowIndex, vchData.GridInfo(GridRowIndex).udtVchItemMCBinRef(I))
                If GlobalConstant.ConfInventoryVij.EnableBundle And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = True Then
                End If
                If GlobalConstant.ConfInventoryVij.EnableBundle And GlobalConstant.ConfInventoryVij.udtInvBundleDet.MaintainUID = False Then
                End If
            End If
            ' The index advances on every record, whichever branch was taken, so array slots stay
            ' aligned with the record order.
            I = I + 1
            RS1.MoveNext()
        Loop
        ' The recordset is closed only after every bin row has been loaded.
        RS1.Close()
    End Sub


End Class
