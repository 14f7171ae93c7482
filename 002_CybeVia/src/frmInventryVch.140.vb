' Reads the consumed batch, bundle-lot and bundle-detail rows for one voucher grid row and bin
' from the VchBatchDetails, BundleUID and MasterBundle tables, and copies them into structures
' passed by reference. Each loader is gated by a configuration flag. Each filters on FormID, a
' row-based item serial, InventryVchtype and the bin code, and appends one array element per row
' in Srno order. Bundle loading has two levels: every lot found by GetBundleUIDDetails_Consumed is
' passed to GetBundleDetails_ConsumedfromLotID, which uses that lot's stored SrNo as its GridSN
' filter. All three also stamp each element with form state: ModVchCode and the text of txtVchNo.
Imports GALRAZO.InventryVoucherUDT
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills OpnItmInfo.udtItemBatchRef with the batch rows stored for grid row GridRowIndex in bin
    ''' BinCode. BinCode is passed ByRef but is only read here.
    ''' </summary>
    Private Sub GetBatchDetails_Consumed(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As GALRAZO.InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        Dim Indx As Integer
        Dim RSBArry As ADODB.Recordset
        Dim SQR As String
        Dim RSBArry_Type As Type
        Dim RSBArry_ClsId As Guid
        ' With batches disabled the method returns before any query, so udtItemBatchRef keeps
        ' whatever contents it already had.
        If GlobalConstant.ConfInventoryVij.EnableBatch = False Then Exit Sub
        RSBArry_ClsId = New Guid("00000535-0000-0010-8000-00AA006D2EA4")
        RSBArry = New ADODB.Recordset
        ' Batch rows use an item serial offset by 1000, unlike the bundle queries: grid row 0
        ' matches ItemSrno 1001, and row 4 matches 1005. Doubling single quotes keeps a FormID
        ' such as A'B inside the literal as 'A''B'.
        SQR = "SELECT *  FROM VchBatchDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and  ItemSrno = " & 1000 + GridRowIndex + 1 & " and  vchtype = " & InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        Indx = 0
        ' The recordset created just above is replaced by the one this call returns, and that
        ' returned recordset is the one read and closed.
        RSBArry = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SQR, 1)
        Try
        While Not RSBArry.EOF
            ' Each pass grows the array to upper bound Indx + 1, one slot past the element being
            ' filled. After three rows, indices 0 to 2 hold data and index 3 holds a default
            ' element. If no rows come back, no ReDim runs and the array is left as it was.
            ReDim Preserve OpnItmInfo.udtItemBatchRef(Indx + 1)
            OpnItmInfo.udtItemBatchRef(Indx).Vchcode = ModVchCode
            ' Vchtype is stamped with VchTypCode.Sales rather than the InventryVchtype value used
            ' in the query filter.
            OpnItmInfo.udtItemBatchRef(Indx).Vchtype = VchTypCode.Sales
            OpnItmInfo.udtItemBatchRef(Indx).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItemBatchRef(Indx).ItemSrno = 1000 + GridRowIndex + 1
            OpnItmInfo.udtItemBatchRef(Indx).Dated = RSBArry.Fields("Dated").Value
            ' ExpDated alone goes through CDate, so a value that cannot convert raises an
            ' exception. The Finally still closes the recordset in that case.
            OpnItmInfo.udtItemBatchRef(Indx).ExpDated = CDate(RSBArry.Fields("ExpDated").Value)
            OpnItmInfo.udtItemBatchRef(Indx).MfgDated = RSBArry.Fields("MfgDated").Value
            OpnItmInfo.udtItemBatchRef(Indx).Method = RSBArry.Fields("Method").Value
            OpnItmInfo.udtItemBatchRef(Indx).MasterCode1 = RSBArry.Fields("MasterCode1").Value
            OpnItmInfo.udtItemBatchRef(Indx).MasterCode2 = RSBArry.Fields("MasterCode2").Value
            OpnItmInfo.udtItemBatchRef(Indx).BinCode = RSBArry.Fields("BINCode").Value
            OpnItmInfo.udtItemBatchRef(Indx).BatchNo = RSBArry.Fields("BatchNo").Value
            OpnItmInfo.udtItemBatchRef(Indx).SupplierName = RSBArry.Fields("SupplierName").Value
            OpnItmInfo.udtItemBatchRef(Indx).ManufactureName = RSBArry.Fields("ManufactureName").Value
            ' Serial numbers are renumbered from 1 in query order, so gaps in the stored Srno
            ' values are not carried over.
            OpnItmInfo.udtItemBatchRef(Indx).Srno = Indx + 1
            OpnItmInfo.udtItemBatchRef(Indx).MainQty = RSBArry.Fields("MainQty").Value
            OpnItmInfo.udtItemBatchRef(Indx).AltQty = RSBArry.Fields("AltQty").Value
            OpnItmInfo.udtItemBatchRef(Indx).SubQty = RSBArry.Fields("SubQty").Value
            OpnItmInfo.udtItemBatchRef(Indx).MRP = RSBArry.Fields("MRP").Value
            ' Price-type fields pass through GlobalConstant.KPCurrencyFormat with argument 2,
            ' while dates, codes and quantities are copied as stored.
            OpnItmInfo.udtItemBatchRef(Indx).SalePrice1 = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("SalePrice1").Value, 2)
            OpnItmInfo.udtItemBatchRef(Indx).SalePrice2 = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("SalePrice2").Value, 2)
            OpnItmInfo.udtItemBatchRef(Indx).SalePrice3 = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("SalePrice3").Value, 2)
            OpnItmInfo.udtItemBatchRef(Indx).ListPrice = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("ListPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(Indx).Discount = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("Discount").Value, 2)
            OpnItmInfo.udtItemBatchRef(Indx).Markup = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("Markup").Value, 2)
            OpnItmInfo.udtItemBatchRef(Indx).GrdPrice = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("GrdPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(Indx).GrdAmount = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("GrdAmount").Value, 2)
            OpnItmInfo.udtItemBatchRef(Indx).MainPrice = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("MainPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(Indx).AltPrice = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("AltPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(Indx).SubPrice = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("SubPrice").Value, 2)
            OpnItmInfo.udtItemBatchRef(Indx).V1 = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("v1").Value, 2)
            OpnItmInfo.udtItemBatchRef(Indx).V2 = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("v2").Value, 2)
            OpnItmInfo.udtItemBatchRef(Indx).V3 = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("v3").Value, 2)
            OpnItmInfo.udtItemBatchRef(Indx).V4 = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("v4").Value, 2)
            OpnItmInfo.udtItemBatchRef(Indx).V5 = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("v5").Value, 2)
            OpnItmInfo.udtItemBatchRef(Indx).Narration = RSBArry.Fields("Narration").Value
            OpnItmInfo.udtItemBatchRef(Indx).AutoNumber = RSBArry.Fields("AutoNo").Value
            Indx = Indx + 1
            RSBArry.MoveNext()
        End While
        Finally
        ' Runs whether the loop ends normally or by an exception, so the recordset is always
        ' released.
        RSBArry.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Fills OpnItmInfo.udtItmBundleUID_LotRef with the bundle lots for one grid row and bin, and
    ''' loads each lot's detail lines through GetBundleDetails_ConsumedfromLotID.
    ''' </summary>
    Private Sub GetBundleUIDDetails_Consumed(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As GALRAZO.InventryVoucherUDT.udtVchItemMCBin, ByRef BinCode As Long)
        Dim Indx As Integer
        Dim RSBArry As ADODB.Recordset
        Dim SQR As String
        Dim RSBArry_Type As Type
        Dim RSBArry_ClsId As Guid
        ' The same flag also gates the detail loader, so disabling bundles skips both levels.
        If GlobalConstant.ConfInventoryVij.EnableBundle = False Then Exit Sub
        RSBArry_ClsId = New Guid("00000535-0000-0010-8000-00AA006D2EA4")
        RSBArry = New ADODB.Recordset

        ' The item serial has no 1000 offset here, so grid row 0 matches ItemSrno 1.
        SQR = "SELECT *  FROM BundleUID  where  FormID = '" & Replace(FormID, "'", "''") & "' and  ItemSrno = " & GridRowIndex + 1 & " and  vchtype = " & InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        Indx = 0
        RSBArry = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SQR, 1)
        While Not RSBArry.EOF
            ' Growth follows the batch loader: after N rows the array holds N filled elements plus
            ' one trailing default element.
            ReDim Preserve OpnItmInfo.udtItmBundleUID_LotRef(Indx + 1)
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).Vchcode = ModVchCode
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).Vchtype = VchTypCode.Sales
            ' Every loaded lot is marked with Method "New" instead of reading a stored method.
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).Method = "New"
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).Dated = RSBArry.Fields("Dated").Value
            ' The generic MasterCode1 and MasterCode2 columns become the lot's ItemCode and
            ' MCCode.
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).ItemCode = RSBArry.Fields("MasterCode1").Value
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).MCCode = RSBArry.Fields("MasterCode2").Value
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).BinCode = RSBArry.Fields("BINCode").Value
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).GridSN = RSBArry.Fields("ItemSrno").Value
            ' Unlike the batch loader, the stored Srno is kept as it is. The detail query depends
            ' on it, because it uses this value as its GridSN filter.
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).SrNo = RSBArry.Fields("Srno").Value
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).MainQty = RSBArry.Fields("MainQty").Value
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).AltQty = RSBArry.Fields("AltQty").Value
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).SubQty = RSBArry.Fields("SubQty").Value
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).MRP = RSBArry.Fields("MRP").Value
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).SalePrice1 = RSBArry.Fields("SalePrice1").Value
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).SalePrice2 = RSBArry.Fields("SalePrice2").Value
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).SalePrice3 = RSBArry.Fields("SalePrice3").Value
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).Narration = RSBArry.Fields("Narration").Value
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).LotUID = RSBArry.Fields("LotUID").Value
            OpnItmInfo.udtItmBundleUID_LotRef(Indx).LotAutoNo = RSBArry.Fields("LotAutoNo").Value
            ' This call has to come after the field copies above, because the detail loader reads
            ' this lot's SrNo to build its filter. The element is passed ByRef, so the detail
            ' array is written straight into this array slot.
            GetBundleDetails_ConsumedfromLotID(GridRowIndex, OpnItmInfo.udtItmBundleUID_LotRef(Indx), BinCode)
            Indx = Indx + 1
            RSBArry.MoveNext()
        End While
        ' Closing happens only after the loop has read every row, including the nested detail
        ' loads.
        RSBArry.Close()

    End Sub
    ''' <summary>
    ''' Fills OpnItmInfo.udtItmBundleDetailsInfo for one bundle lot. The lot's SrNo, which must
    ''' already be set, selects its rows in MasterBundle.
    ''' </summary>
    Private Sub GetBundleDetails_ConsumedfromLotID(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As GALRAZO.InventryVoucherUDT.udtItmBundleUID_Lot, ByRef BinCode As Long)
        Dim Indx As Integer
        Dim RSBArry As ADODB.Recordset
        Dim SQR As String
        Dim RSBArry_Type As Type
        Dim RSBArry_ClsId As Guid
        If GlobalConstant.ConfInventoryVij.EnableBundle = False Then Exit Sub
        RSBArry_ClsId = New Guid("00000535-0000-0010-8000-00AA006D2EA4")
        RSBArry = New ADODB.Recordset

        ' Rows are matched on VchItemSrno (grid row + 1, no offset) and on GridSN equal to the
        ' lot's SrNo. For example, row 2 and lot SrNo 5 give VchItemSrno = 3 and GridSN = 5.
        SQR = "SELECT *  FROM MasterBundle  where " & " FormID = '" & Replace(FormID, "'", "''") & "' and VchItemSrno = " & GridRowIndex + 1 & " and  " & " GridSN = " & OpnItmInfo.SrNo & " and  vchtype = " & InventryVchtype & " and BinCode = " & BinCode & " order by Srno "
        Indx = 0
        RSBArry = GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SQR, 1)
        While Not RSBArry.EOF
            ' Growth matches the other loaders: one trailing default element past the filled ones.
            ReDim Preserve OpnItmInfo.udtItmBundleDetailsInfo(Indx + 1)
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).Vchcode = ModVchCode
            ' Here Vchtype takes InventryVchtype, while the two callers above stamp
            ' VchTypCode.Sales.
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).Vchtype = InventryVchtype
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).VchNo = txtVchNo.TextBox1.Text
            ' GridSN is taken from the parent lot, not from the row, which ties each detail line
            ' back to its lot.
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).GridSN = OpnItmInfo.SrNo
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).VchItemSrno = RSBArry.Fields("VchItemSrno").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).Dated = RSBArry.Fields("Dated").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).ItemCode = RSBArry.Fields("ItemCode").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).MCCode = RSBArry.Fields("MCCode").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).BinCode = RSBArry.Fields("BINCode").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).MainUnit = RSBArry.Fields("MainUnit").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).AltUnit = RSBArry.Fields("AltUnit").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).SubUnit = RSBArry.Fields("SubUnit").Value
            ' Detail lines are renumbered from 1 in Srno order, independent of the stored values.
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).SrNo = Indx + 1
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).GridItemCode = RSBArry.Fields("GridItemCode").Value
            ' The detail's MRP comes from the GrdTag_MRP column, not from a column named MRP.
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).MRP = RSBArry.Fields("GrdTag_MRP").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).MainQty = RSBArry.Fields("MainQty").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).AltQty = RSBArry.Fields("AltQty").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).SubQty = RSBArry.Fields("SubQty").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).MainUnit = RSBArry.Fields("MainUnit").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).AltUnit = RSBArry.Fields("AltUnit").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).SubUnit = RSBArry.Fields("SubUnit").Value
            ' The three unit prices are formatted with KPCurrencyFormat at 2, unlike the list
            ' prices, discount and markup further down, which are copied as stored.
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).MainPrice = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("MainPrice").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).AltPrice = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("AltPrice").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).SubPrice = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("SubPrice").Value, 2)
            ' Conversion factors are copied unrounded, so a stored 0.3333 is kept as
            ' 0.3333.
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).ConFAU = RSBArry.Fields("ConFAU").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).ConFSU = RSBArry.Fields("ConFSU").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).ConFTypeAU = RSBArry.Fields("ConFTypeAU").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).ConFTypeSU = RSBArry.Fields("ConFTypeSU").Value

            ' List prices, discount, markup, notional values and GrdTag price and amount are all
            ' copied without KPCurrencyFormat.
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).ListPriceMU = RSBArry.Fields("ListPriceMU").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).ListPriceAU = RSBArry.Fields("ListPriceAU").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).ListPriceSU = RSBArry.Fields("ListPriceSU").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).Discount = RSBArry.Fields("Discount").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).Markup = RSBArry.Fields("Markup").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).LotUID = RSBArry.Fields("LotUID").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).NotionalPer = RSBArry.Fields("NotionalPer").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).NotionalAmt = RSBArry.Fields("NotionalAmt").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).GrdTag_GrdPrice = RSBArry.Fields("GrdTag_GrdPrice").Value
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).GrdTag_GrdAmount = RSBArry.Fields("GrdTag_GrdAmount").Value

            ' Only v1 to v3 are loaded for bundle details. The batch loader also reads v4 and v5.
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).v1 = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("v1").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).v2 = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("v2").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).v3 = GlobalConstant.KPCurrencyFormat(RSBArry.Fields("v3").Value, 2)
            OpnItmInfo.udtItmBundleDetailsInfo(Indx).GrdTag_Narration = RSBArry.Fields("GrdTag_Narration").Value
            Indx = Indx + 1
            RSBArry.MoveNext()
        End While
        ' The recordset is closed only after every row has been read.
        RSBArry.Close()

    End Sub

End Class
