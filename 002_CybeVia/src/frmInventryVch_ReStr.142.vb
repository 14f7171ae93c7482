' Reloads the stored batch and bundle detail of one voucher grid row into that row's in-memory
' item structure. Each kind of detail is skipped when its configuration switch is off. Batch rows
' come from VchBatchDetails and bundle lots come from BundleUID. For each lot, the lot reader
' calls the bundle-line reader, which fills that lot's lines from MasterBundle in place through
' ByRef parameters. All three queries are narrowed by the form's FormID, InventryVchtype and the
' given BinCode, read rows in Srno order, and stamp each record with ModVchCode and the voucher
' number currently in txtVchNo.
Imports ADODB
Imports GALRAZO.InventryVoucherUDT
Partial Public Class frmInventryVch_ReStr
    Inherits Form


    ''' <summary>
    ''' Writes one udtItemBatchRef entry per matching VchBatchDetails row, starting at index 0;
    ''' BinCode is only read, although it is passed ByRef. When no rows match, the array is left as
    ''' it was.
    ''' </summary>
    Private Sub GetBatchDetails_Consumed(ByVal GridRowIndex As Int32, ByRef OpnItmInfo As udtVchItemMCBin, ByRef BinCode As Long)
        If (GlobalConstant.ConfInventoryVij.EnableBatch) = False Then Exit Sub
        Dim rsTmp As New Recordset, SqlStr As String, I As Integer
        ' Batch rows use item serial 1000 + GridRowIndex + 1, so grid row 0 maps to 1001 and row 4
        ' to 1005, unlike the bundle tables, which use GridRowIndex + 1. FormID has its single
        ' quotes doubled so it stays inside its SQL literal.
        SqlStr = "SELECT *  FROM VchBatchDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and " & _
        " ItemSrno = " & 1000 + GridRowIndex + 1 & " and  vchtype = " & Me.InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        I = 0
        rsTmp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        Do Until rsTmp.EOF
            ' Growing to I + 1 on each pass keeps the upper bound one past the entry being filled,
            ' so after three rows the bound is 3 and the last element stays unfilled; Preserve
            ' keeps the entries already written.
            ReDim Preserve OpnItmInfo.udtItemBatchRef(I + 1)
            OpnItmInfo.udtItemBatchRef(I).Vchcode = Me.ModVchCode
            ' Voucher type is set to the fixed value 9 here rather than to InventryVchtype, which
            ' was used only to select the rows.
            OpnItmInfo.udtItemBatchRef(I).Vchtype = 9
            OpnItmInfo.udtItemBatchRef(I).VchNo = Me.txtVchNo.TextBox1.Text
            OpnItmInfo.udtItemBatchRef(I).ItemSrno = 1000 + GridRowIndex + 1
            OpnItmInfo.udtItemBatchRef(I).Dated = rsTmp.Fields("Dated").Value
            OpnItmInfo.udtItemBatchRef(I).ExpDated = rsTmp.Fields("ExpDated").Value
            OpnItmInfo.udtItemBatchRef(I).MfgDated = rsTmp.Fields("MfgDated").Value
            OpnItmInfo.udtItemBatchRef(I).Method = rsTmp.Fields("Method").Value
            OpnItmInfo.udtItemBatchRef(I).MasterCode1 = rsTmp.Fields("MasterCode1").Value
            OpnItmInfo.udtItemBatchRef(I).MasterCode2 = rsTmp.Fields("MasterCode2").Value
            OpnItmInfo.udtItemBatchRef(I).BinCode = rsTmp.Fields("BINCode").Value
            OpnItmInfo.udtItemBatchRef(I).BatchNo = rsTmp.Fields("BatchNo").Value
            OpnItmInfo.udtItemBatchRef(I).SupplierName = rsTmp.Fields("SupplierName").Value
            OpnItmInfo.udtItemBatchRef(I).ManufactureName = rsTmp.Fields("ManufactureName").Value
            ' Serial numbers are renumbered from 1 in read order instead of copying the stored
            ' Srno; because the query sorts by Srno, the order is kept but any gaps are not.
            OpnItmInfo.udtItemBatchRef(I).Srno = I + 1
            OpnItmInfo.udtItemBatchRef(I).MainQty = rsTmp.Fields("MainQty").Value
            OpnItmInfo.udtItemBatchRef(I).AltQty = rsTmp.Fields("AltQty").Value
            OpnItmInfo.udtItemBatchRef(I).SubQty = rsTmp.Fields("SubQty").Value
            OpnItmInfo.udtItemBatchRef(I).MRP = rsTmp.Fields("MRP").Value
            ' Sale prices, list price, discount, markup, grid price and amount, the unit prices
            ' and V1 to V5 all pass through KPCurrencyFormat with 2 as its argument, while
            ' quantities, MRP and text fields are copied as read.
            OpnItmInfo.udtItemBatchRef(I).SalePrice1 = KPCurrencyFormat(rsTmp.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtItemBatchRef(I).SalePrice2 = KPCurrencyFormat(rsTmp.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtItemBatchRef(I).SalePrice3 = KPCurrencyFormat(rsTmp.Fields("SalePrice3").Value, 2)
            OpnItmInfo.udtItemBatchRef(I).ListPrice = KPCurrencyFormat(rsTmp.Fields("ListPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(I).Discount = KPCurrencyFormat(rsTmp.Fields("Discount").Value, 2)
            OpnItmInfo.udtItemBatchRef(I).Markup = KPCurrencyFormat(rsTmp.Fields("Markup").Value, 2)
            OpnItmInfo.udtItemBatchRef(I).GrdPrice = KPCurrencyFormat(rsTmp.Fields("GrdPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(I).GrdAmount = KPCurrencyFormat(rsTmp.Fields("GrdAmount").Value, 2)

            OpnItmInfo.udtItemBatchRef(I).MainPrice = KPCurrencyFormat(rsTmp.Fields("MainPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(I).AltPrice = KPCurrencyFormat(rsTmp.Fields("AltPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(I).SubPrice = KPCurrencyFormat(rsTmp.Fields("SubPrice").Value, 2)

            OpnItmInfo.udtItemBatchRef(I).V1 = KPCurrencyFormat(rsTmp.Fields("v1").Value, 2)
            OpnItmInfo.udtItemBatchRef(I).V2 = KPCurrencyFormat(rsTmp.Fields("v2").Value, 2)
            OpnItmInfo.udtItemBatchRef(I).V3 = KPCurrencyFormat(rsTmp.Fields("v3").Value, 2)
            OpnItmInfo.udtItemBatchRef(I).V4 = KPCurrencyFormat(rsTmp.Fields("v4").Value, 2)
            OpnItmInfo.udtItemBatchRef(I).V5 = KPCurrencyFormat(rsTmp.Fields("v5").Value, 2)
            OpnItmInfo.udtItemBatchRef(I).Narration = rsTmp.Fields("Narration").Value
            ' The AutoNumber field is taken from the column named AutoNo.
            OpnItmInfo.udtItemBatchRef(I).AutoNumber = rsTmp.Fields("AutoNo").Value
            I = I + 1
            rsTmp.MoveNext()
        Loop
        rsTmp.Close()
    End Sub
    ''' <summary>
    ''' For each BundleUID lot row of the grid row, fills one udtItmBundleUID_LotRef entry and
    ''' immediately loads that lot's bundle lines into it, so the lot array and each lot's nested
    ''' detail array are built in one pass.
    ''' </summary>
    Private Sub GetBundleUIDDetails_Consumed(ByVal GridRowIndex As Int32, ByRef OpnItmInfo As udtVchItemMCBin, ByRef BinCode As Long)
        If (GlobalConstant.ConfInventoryVij.EnableBundle) = False Then Exit Sub
        Dim rsTmp As New Recordset, SqlStr As String, I As Integer
        ' ItemSrno here is GridRowIndex + 1 with no 1000 offset, so grid row 2 reads lots with
        ' ItemSrno 3.
        SqlStr = "SELECT *  FROM BundleUID  where  FormID = '" & Replace(FormID, "'", "''") & "' and " & _
        " ItemSrno = " & 0 + GridRowIndex + 1 & " and  vchtype = " & Me.InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        I = 0
        rsTmp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        Do Until rsTmp.EOF
            ' Same growth pattern as the batch array: the upper bound stays one past the entry
            ' being filled.
            ReDim Preserve OpnItmInfo.udtItmBundleUID_LotRef(I + 1)
            OpnItmInfo.udtItmBundleUID_LotRef(I).Vchcode = Me.ModVchCode
            OpnItmInfo.udtItmBundleUID_LotRef(I).Vchtype = 9
            ' Every reloaded lot is marked with Method "New" and voucher type 9; the stored Method
            ' column is not read.
            OpnItmInfo.udtItmBundleUID_LotRef(I).Method = "New"
            OpnItmInfo.udtItmBundleUID_LotRef(I).VchNo = Me.txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmBundleUID_LotRef(I).Dated = rsTmp.Fields("Dated").Value
            ' ItemCode and MCCode come from the MasterCode1 and MasterCode2 columns.
            OpnItmInfo.udtItmBundleUID_LotRef(I).ItemCode = rsTmp.Fields("MasterCode1").Value
            OpnItmInfo.udtItmBundleUID_LotRef(I).MCCode = rsTmp.Fields("MasterCode2").Value
            OpnItmInfo.udtItmBundleUID_LotRef(I).BinCode = rsTmp.Fields("BINCode").Value
            OpnItmInfo.udtItmBundleUID_LotRef(I).GridSN = rsTmp.Fields("ItemSrno").Value
            ' Unlike batch entries, SrNo keeps the stored Srno value, and the bundle-line query
            ' below filters on it, so it must be assigned before that call.
            OpnItmInfo.udtItmBundleUID_LotRef(I).SrNo = rsTmp.Fields("Srno").Value
            OpnItmInfo.udtItmBundleUID_LotRef(I).MainQty = rsTmp.Fields("MainQty").Value
            OpnItmInfo.udtItmBundleUID_LotRef(I).AltQty = rsTmp.Fields("AltQty").Value
            OpnItmInfo.udtItmBundleUID_LotRef(I).SubQty = rsTmp.Fields("SubQty").Value
            OpnItmInfo.udtItmBundleUID_LotRef(I).MRP = rsTmp.Fields("MRP").Value
            OpnItmInfo.udtItmBundleUID_LotRef(I).SalePrice1 = rsTmp.Fields("SalePrice1").Value
            OpnItmInfo.udtItmBundleUID_LotRef(I).SalePrice2 = rsTmp.Fields("SalePrice2").Value
            OpnItmInfo.udtItmBundleUID_LotRef(I).SalePrice3 = rsTmp.Fields("SalePrice3").Value
            OpnItmInfo.udtItmBundleUID_LotRef(I).Narration = rsTmp.Fields("Narration").Value
            OpnItmInfo.udtItmBundleUID_LotRef(I).LotUID = rsTmp.Fields("LotUID").Value
            OpnItmInfo.udtItmBundleUID_LotRef(I).LotAutoNo = rsTmp.Fields("LotAutoNo").Value

            ' Passing the array element ByRef lets the callee grow and fill this lot's
            ' udtItmBundleDetailsInfo directly; it matches MasterBundle rows whose GridSN equals
            ' this lot's SrNo.
            GetBundleDetails_ConsumedfromLotID(GridRowIndex, OpnItmInfo.udtItmBundleUID_LotRef(I), BinCode)
            I = I + 1
            rsTmp.MoveNext()
        Loop
        rsTmp.Close()
    End Sub

    ''' <summary>
    ''' Fills the given lot's udtItmBundleDetailsInfo from MasterBundle rows of the same grid row,
    ''' lot and bin. It repeats the EnableBundle check, so it also returns early when called on its
    ''' own.
    ''' </summary>
    Private Sub GetBundleDetails_ConsumedfromLotID(ByVal GridRowIndex As Int32, ByRef OpnItmInfo As udtItmBundleUID_Lot, ByRef BinCode As Long)
        If (GlobalConstant.ConfInventoryVij.EnableBundle) = False Then Exit Sub
        Dim rsTmp As New Recordset, SqlStr As String, I As Integer
        ' Example: GridRowIndex 2 and a lot with SrNo 5 select rows with VchItemSrno 3 and GridSN
        ' 5, narrowed further by voucher type and bin.
        SqlStr = "SELECT *  FROM MasterBundle  where  FormID = '" & Replace(FormID, "'", "''") & "' and VchItemSrno = " & GridRowIndex + 1 & "" & _
        " and   GridSN = " & OpnItmInfo.SrNo & " and  vchtype = " & Me.InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        I = 0
        rsTmp = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)
        Do Until rsTmp.EOF
            ' Growth matches the other readers, leaving one unfilled element after the last line
            ' read.
            ReDim Preserve OpnItmInfo.udtItmBundleDetailsInfo(I + 1)
            OpnItmInfo.udtItmBundleDetailsInfo(I).Vchcode = Me.ModVchCode
            ' These lines take InventryVchtype as their voucher type, whereas the lot and batch
            ' entries use 9.
            OpnItmInfo.udtItmBundleDetailsInfo(I).Vchtype = Me.InventryVchtype
            OpnItmInfo.udtItmBundleDetailsInfo(I).VchNo = Me.txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmBundleDetailsInfo(I).GridSN = OpnItmInfo.SrNo '//GridSN ltems
            OpnItmInfo.udtItmBundleDetailsInfo(I).VchItemSrno = rsTmp.Fields("VchItemSrno").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).Dated = rsTmp.Fields("Dated").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).ItemCode = rsTmp.Fields("ItemCode").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).MCCode = rsTmp.Fields("MCCode").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).BinCode = rsTmp.Fields("BINCode").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).MainUnit = rsTmp.Fields("MainUnit").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).AltUnit = rsTmp.Fields("AltUnit").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).SubUnit = rsTmp.Fields("SubUnit").Value
            ' SrNo restarts at 1 within each lot, while GridSN ties the line back to its lot.
            OpnItmInfo.udtItmBundleDetailsInfo(I).SrNo = I + 1 '  //Sr.
            OpnItmInfo.udtItmBundleDetailsInfo(I).GridItemCode = rsTmp.Fields("GridItemCode").Value
            ' MRP is read from the GrdTag_MRP column rather than from a column named MRP.
            OpnItmInfo.udtItmBundleDetailsInfo(I).MRP = rsTmp.Fields("GrdTag_MRP").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).MainQty = rsTmp.Fields("MainQty").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).AltQty = rsTmp.Fields("AltQty").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).SubQty = rsTmp.Fields("SubQty").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).MainUnit = rsTmp.Fields("MainUnit").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).AltUnit = rsTmp.Fields("AltUnit").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).SubUnit = rsTmp.Fields("SubUnit").Value
            ' Only the unit prices, the two conversion factors and v1 to v3 go through
            ' KPCurrencyFormat; list prices, discount, markup, notional values and grid tag
            ' amounts are copied as read.
            OpnItmInfo.udtItmBundleDetailsInfo(I).MainPrice = KPCurrencyFormat(rsTmp.Fields("MainPrice").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(I).AltPrice = KPCurrencyFormat(rsTmp.Fields("AltPrice").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(I).SubPrice = KPCurrencyFormat(rsTmp.Fields("SubPrice").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(I).ConFAU = KPCurrencyFormat(rsTmp.Fields("ConFAU").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(I).ConFSU = KPCurrencyFormat(rsTmp.Fields("ConFSU").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(I).ConFTypeAU = rsTmp.Fields("ConFTypeAU").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).ConFTypeSU = rsTmp.Fields("ConFTypeSU").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).ListPriceMU = rsTmp.Fields("ListPriceMU").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).ListPriceAU = rsTmp.Fields("ListPriceAU").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).ListPriceSU = rsTmp.Fields("ListPriceSU").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).Discount = rsTmp.Fields("Discount").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).Markup = rsTmp.Fields("Markup").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).LotUID = rsTmp.Fields("LotUID").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).NotionalPer = rsTmp.Fields("NotionalPer").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).NotionalAmt = rsTmp.Fields("NotionalAmt").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).GrdTag_GrdPrice = rsTmp.Fields("GrdTag_GrdPrice").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).GrdTag_GrdAmount = rsTmp.Fields("GrdTag_GrdAmount").Value
            OpnItmInfo.udtItmBundleDetailsInfo(I).v1 = KPCurrencyFormat(rsTmp.Fields("v1").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(I).v2 = KPCurrencyFormat(rsTmp.Fields("v2").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(I).v3 = KPCurrencyFormat(rsTmp.Fields("v3").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(I).GrdTag_Narration = rsTmp.Fields("GrdTag_Narration").Value

            I = I + 1
            rsTmp.MoveNext()
        Loop
        rsTmp.Close()
    End Sub

End Class
