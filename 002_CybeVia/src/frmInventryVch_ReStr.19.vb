' Loads saved detail rows for one voucher grid row from the database into arrays inside the
' caller's ByRef structure: bundle rows from MasterBundle and parameter rows from
' VchItemParameterDetails. Each loader does nothing unless its configuration switch is on. It then
' builds a query from the form's FormID and InventryVchtype, runs it through
' C_EQ.RunTmpSqlQueryExecute, and walks the recordset in Srno order, growing the target array one
' row at a time. Every element is stamped with the current voucher code, type and the number shown
' in txtVchNo. The bundle loader also calls GetBundleParameterDetails for each bundle row so its
' nested parameters load in the same pass.
Imports GALRAZO.InventryVoucherUDT
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "Get Bundle"

    ''' <summary>
    ''' Fills OpnItmInfo.udtItmBundleDetailsInfo with the bundle rows stored for this grid row,
    ''' filtered on FormID, one-based item serial, GridSN equal to OpnItmInfo.SrNo, voucher type and
    ''' BinCode.
    ''' </summary>
    Private Sub GetBundleDetailsfromLotID(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As udtItmBundleUID_Lot, ByRef BinCode As Long)
        ' With bundles disabled the structure is returned unchanged, so any array it already held
        ' stays as it was.
        If GlobalConstant.ConfInventoryVij.EnableBundle = False Then
            Exit Sub
        End If

        Dim i As Integer
        Dim recTmp As ADODB.Recordset
        Dim mySqlQuery As String
        recTmp = New ADODB.Recordset
        ' GridRowIndex is zero-based while the stored VchItemSrno is one-based, so grid row 0
        ' matches VchItemSrno = 1. Only FormID is quote-doubled; the other values are concatenated
        ' as numbers.
        mySqlQuery = "SELECT *  FROM MasterBundle  where  " & _
        "FormID = '" & Replace(FormID, "'", "''") & "' and  VchItemSrno = " & GridRowIndex + 1 & " and   GridSN = " & OpnItmInfo.SrNo & " and  vchtype = " & InventryVchtype & " and BinCode = " & BinCode & _
        " order by Srno "
        i = 0
        recTmp = C_EQ.RunTmpSqlQueryExecute(mySqlQuery, 1)
        ' There is no Catch, so a failing field read propagates to the caller, but Finally still
        ' closes the recordset.
        Try
        Do While Not recTmp.EOF
            ' ReDim Preserve keeps the entries already filled. Sizing to i + 1 leaves the upper
            ' bound one past the last filled slot. With 3 rows, the last pass sizes the array to
            ' bounds 0..3, so indices 0..2 are filled and index 3 stays default. With no rows the
            ' array is not resized at all.
            ReDim Preserve OpnItmInfo.udtItmBundleDetailsInfo(i + 1)
            ' These values come from form state rather than the stored row, so reloaded rows take
            ' the voucher's current code, type and number.
            OpnItmInfo.udtItmBundleDetailsInfo(i).Vchcode = ModVchCode
            OpnItmInfo.udtItmBundleDetailsInfo(i).Vchtype = InventryVchtype
            OpnItmInfo.udtItmBundleDetailsInfo(i).VchNo = txtVchNo.TextBox1.Text

            OpnItmInfo.udtItmBundleDetailsInfo(i).GridSN = OpnItmInfo.SrNo
            OpnItmInfo.udtItmBundleDetailsInfo(i).VchItemSrno = recTmp.Fields("VchItemSrno").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).Dated = recTmp.Fields("Dated").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).ItemCode = recTmp.Fields("ItemCode").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).MCCode = recTmp.Fields("MCCode").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).BinCode = recTmp.Fields("BINCode").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).MainUnit = recTmp.Fields("MainUnit").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).AltUnit = recTmp.Fields("AltUnit").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).SubUnit = recTmp.Fields("SubUnit").Value
            ' SrNo is renumbered 1, 2, 3… in read order, which follows the stored Srno because of
            ' the ORDER BY, instead of being copied from the table.
            OpnItmInfo.udtItmBundleDetailsInfo(i).SrNo = i + 1
            OpnItmInfo.udtItmBundleDetailsInfo(i).GridItemCode = recTmp.Fields("GridItemCode").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).MRP = recTmp.Fields("GrdTag_MRP").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).MainQty = recTmp.Fields("MainQty").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).AltQty = recTmp.Fields("AltQty").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).SubQty = recTmp.Fields("SubQty").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).MainUnit = recTmp.Fields("MainUnit").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).AltUnit = recTmp.Fields("AltUnit").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).SubUnit = recTmp.Fields("SubUnit").Value

            OpnItmInfo.udtItmBundleDetailsInfo(i).MainPrice = KPCurrencyFormat(recTmp.Fields("MainPrice").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(i).AltPrice = KPCurrencyFormat(recTmp.Fields("AltPrice").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(i).SubPrice = KPCurrencyFormat(recTmp.Fields("SubPrice").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(i).ConFAU = KPCurrencyFormat(recTmp.Fields("ConFAU").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(i).ConFSU = KPCurrencyFormat(recTmp.Fields("ConFSU").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(i).ConFTypeAU = recTmp.Fields("ConFTypeAU").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).ConFTypeSU = recTmp.Fields("ConFTypeSU").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).ListPriceMU = recTmp.Fields("ListPriceMU").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).ListPriceAU = recTmp.Fields("ListPriceAU").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).ListPriceSU = recTmp.Fields("ListPriceSU").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).Discount = recTmp.Fields("Discount").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).Markup = recTmp.Fields("Markup").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).LotUID = recTmp.Fields("LotUID").Value

            OpnItmInfo.udtItmBundleDetailsInfo(i).NotionalPer = recTmp.Fields("NotionalPer").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).NotionalAmt = recTmp.Fields("NotionalAmt").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).GrdTag_GrdPrice = recTmp.Fields("GrdTag_GrdPrice").Value
            OpnItmInfo.udtItmBundleDetailsInfo(i).GrdTag_GrdAmount = recTmp.Fields("GrdTag_GrdAmount").Value

            OpnItmInfo.udtItmBundleDetailsInfo(i).v1 = KPCurrencyFormat(recTmp.Fields("v1").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(i).v2 = KPCurrencyFormat(recTmp.Fields("v2").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(i).v3 = KPCurrencyFormat(recTmp.Fields("v3").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(i).GrdTag_Narration = recTmp.Fields("GrdTag_Narration").Value
            ' Loads the parameter rows belonging to this bundle element using the item serial and
            ' bin just read from the table, so it must run after BinCode is assigned above.
            GetBundleParameterDetails(recTmp.Fields("VchItemSrno").Value, OpnItmInfo.udtItmBundleDetailsInfo(i), OpnItmInfo.udtItmBundleDetailsInfo(i).BinCode)

            ' The index advances only after the element is fully filled, keeping slot i aligned
            ' with the current record.
            i = i + 1
            recTmp.MoveNext()
        Loop
        Finally
        recTmp.Close()
        End Try
    End Sub
#End Region
#Region "Get parameter"
    ''' <summary>
    ''' Fills OpnItmInfo.udtItmParameterRef with the parameter rows stored for this grid row. It
    ''' matches on FormID, one-based item serial and voucher type only; the BinCode argument does
    ''' not take part in the query.
    ''' </summary>
    Private Sub GetParameterDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As udtVchItemMCBin, ByRef BinCode As Long)

        ' With parameter details switched off, the caller's array is left exactly as passed in.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = False Then
            Exit Sub
        End If

        Dim i As Integer
        Dim recTmp As ADODB.Recordset
        Dim mySqlQuery As String
        recTmp = New ADODB.Recordset
        mySqlQuery = "SELECT *  FROM VchItemParameterDetails  where  " & _
        "FormID = '" & Replace(FormID, "'", "''") & "' and   ItemSrno = " & GridRowIndex + 1 & " and  vchtype = " & InventryVchtype & _
        " order by Srno "
        i = 0
        recTmp = C_EQ.RunTmpSqlQueryExecute(mySqlQuery, 1)
        Try
        Do While Not recTmp.EOF
            ReDim Preserve OpnItmInfo.udtItmParameterRef(i + 1)

            OpnItmInfo.udtItmParameterRef(i).Vchcode = ModVchCode
            OpnItmInfo.udtItmParameterRef(i).Vchtype = InventryVchtype
            ' Record type and adjustment record type are taken from the form's vchData, not from
            ' the stored row.
            OpnItmInfo.udtItmParameterRef(i).Rectype = vchData.Rectype
            OpnItmInfo.udtItmParameterRef(i).AdjRectype = vchData.RectypeAdjustID
            OpnItmInfo.udtItmParameterRef(i).VchNo = txtVchNo.TextBox1.Text


            ' The serial and item code come from the grid row and its MasterCode, so every element
            ' carries the same ItemSrno and ItemCode.
            OpnItmInfo.udtItmParameterRef(i).ItemSrno = GridRowIndex + 1
            OpnItmInfo.udtItmParameterRef(i).Dated = recTmp.Fields("Dated").Value
            OpnItmInfo.udtItmParameterRef(i).ItemCode = OpnItmInfo.MasterCode
            OpnItmInfo.udtItmParameterRef(i).MasterCode1 = recTmp.Fields("MasterCode1").Value
            OpnItmInfo.udtItmParameterRef(i).MasterCode2 = recTmp.Fields("MasterCode2").Value
            OpnItmInfo.udtItmParameterRef(i).BinCode = recTmp.Fields("BINCode").Value
            OpnItmInfo.udtItmParameterRef(i).AutoBCN = recTmp.Fields("AutoBCN").Value
            OpnItmInfo.udtItmParameterRef(i).MainPrice = recTmp.Fields("MainPrice").Value
            OpnItmInfo.udtItmParameterRef(i).AltPrice = recTmp.Fields("AltPrice").Value
            OpnItmInfo.udtItmParameterRef(i).SubPrice = recTmp.Fields("SubPrice").Value
            ' A null TargetMC falls back to the row's own MasterCode1. For example, TargetMC null
            ' and MasterCode1 = 15 gives TargetMcCode = 15. TargetBin below falls back to BINCode
            ' the same way.
            If IsDBNull(recTmp.Fields("TargetMC").Value) = True Then
                OpnItmInfo.udtItmParameterRef(i).TargetMcCode = recTmp.Fields("MasterCode1").Value
            Else
                OpnItmInfo.udtItmParameterRef(i).TargetMcCode = recTmp.Fields("TargetMC").Value
            End If
            If IsDBNull(recTmp.Fields("TargetBin").Value) = True Then
                OpnItmInfo.udtItmParameterRef(i).TargetBinCode = recTmp.Fields("BINCode").Value
            Else
                OpnItmInfo.udtItmParameterRef(i).TargetBinCode = recTmp.Fields("TargetBin").Value
            End If
            ' Srno is renumbered from 1 in read order, like the bundle loader.
            OpnItmInfo.udtItmParameterRef(i).Srno = i + 1
            OpnItmInfo.udtItmParameterRef(i).MainQty = recTmp.Fields("MainQty").Value
            OpnItmInfo.udtItmParameterRef(i).AltQty = recTmp.Fields("AltQty").Value
            OpnItmInfo.udtItmParameterRef(i).SubQty = recTmp.Fields("SubQty").Value

            OpnItmInfo.udtItmParameterRef(i).MRP = recTmp.Fields("MRP").Value
            OpnItmInfo.udtItmParameterRef(i).SalePrice1 = KPCurrencyFormat(recTmp.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtItmParameterRef(i).SalePrice2 = KPCurrencyFormat(recTmp.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtItmParameterRef(i).SalePrice3 = KPCurrencyFormat(recTmp.Fields("SalePrice3").Value, 2)


            OpnItmInfo.udtItmParameterRef(i).ListPrice = KPCurrencyFormat(recTmp.Fields("ListPrice").Value, 2)
            OpnItmInfo.udtItmParameterRef(i).Discount = KPCurrencyFormat(recTmp.Fields("Discount").Value, 2)
            OpnItmInfo.udtItmParameterRef(i).Markup = KPCurrencyFormat(recTmp.Fields("Markup").Value, 2)

            OpnItmInfo.udtItmParameterRef(i).Para1 = recTmp.Fields("Para1").Value
            OpnItmInfo.udtItmParameterRef(i).Para2 = recTmp.Fields("Para2").Value
            OpnItmInfo.udtItmParameterRef(i).Para3 = recTmp.Fields("Para3").Value
            OpnItmInfo.udtItmParameterRef(i).Para4 = recTmp.Fields("Para4").Value
            OpnItmInfo.udtItmParameterRef(i).Para5 = recTmp.Fields("Para5").Value
            ' A null TrackingID is skipped, so the element keeps whatever value it already held.
            If IsDBNull(recTmp.Fields("TrackingID").Value) <> True Then
                OpnItmInfo.udtItmParameterRef(i).TrackingID = recTmp.Fields("TrackingID").Value
            End If


            OpnItmInfo.udtItmParameterRef(i).LotNo = recTmp.Fields("LotNo").Value
            OpnItmInfo.udtItmParameterRef(i).HSNCode = recTmp.Fields("HSNNo").Value
            OpnItmInfo.udtItmParameterRef(i).ManuFacDate = recTmp.Fields("MfgDated").Value
            OpnItmInfo.udtItmParameterRef(i).ExpiryDate = recTmp.Fields("ExpDated").Value
            OpnItmInfo.udtItmParameterRef(i).BatchNo = recTmp.Fields("BatchNo").Value


            OpnItmInfo.udtItmParameterRef(i).V1 = recTmp.Fields("v1").Value
            OpnItmInfo.udtItmParameterRef(i).V2 = recTmp.Fields("v2").Value
            OpnItmInfo.udtItmParameterRef(i).V3 = recTmp.Fields("v3").Value
            OpnItmInfo.udtItmParameterRef(i).V4 = recTmp.Fields("v4").Value
            OpnItmInfo.udtItmParameterRef(i).V5 = recTmp.Fields("v5").Value


            OpnItmInfo.udtItmParameterRef(i).Narration = recTmp.Fields("Narration").Value
            ' BCN is copied only when it has a length above zero; otherwise the element's existing
            ' BCN is kept.
            If Len(recTmp.Fields("BCN").Value) > 0 Then
                OpnItmInfo.udtItmParameterRef(i).BCN = recTmp.Fields("BCN").Value
            End If
            OpnItmInfo.udtItmParameterRef(i).SupplierName = recTmp.Fields("Supplier").Value

            ' The index and the recordset move together, so each record fills exactly one array
            ' slot.
            i = i + 1
            recTmp.MoveNext()
        Loop
        Finally
        ' Closing in Finally releases the recordset even when a field read throws partway through
        ' the loop.
        recTmp.Close()
        End Try

    End Sub

#End Region
End Class
