Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ' The sale side's screens serve a voucher that takes stock out, and a sale order or quotation.
    Private Function SaleSideScreen() As Boolean
        Return InventryVchRegenrate.MCBinSign(InventryVchtype, 1) < 0 OrElse InventryVchtype = GlobalConstant.SALE_ORDER OrElse InventryVchtype = GlobalConstant.SALE_QUOTATION
    End Function

    ' Enter on the quantity of a batch-wise item's line (Batch on in the company's features, the item's Batch Details
    ' Y) opens the batch screen of the voucher's side: the purchase one where the voucher brings stock in, which takes
    ' the line's batches, and the sale one where it takes stock out or a sale order or quotation names what it will,
    ' which offers the batches in stock. Both keep the
    ' rows in VchBatchDetails under the line (ItemSrno the row number, its material centre's default bin, as its
    ' VchBinItem row), where the save gathers them (GetBatchDetails).
    Private Sub OpenItemBatch(ByVal GridRowIndex As Integer)
        If Not ConfInventoryVij.EnableBatch OrElse vchData.GridInfo Is Nothing OrElse GridRowIndex > UBound(vchData.GridInfo) Then Exit Sub
        Dim R As DataGridViewRow = KpGridW1.Grid.Rows(GridRowIndex)
        Dim Line As InventryVoucherUDT.TranInvBodyDetails = vchData.GridInfo(GridRowIndex)
        If Line.ItemCode = 0 OrElse Val(R.Cells(GrdTag_MainQty).Value & "") = 0 Then Exit Sub
        Dim Item As MasterStuctures.udtMasterItem = MasterStuctures.LoadItemMaster(Line.ItemCode)
        If Not Item.BatchWise Then Exit Sub
        Dim Caption As String = "Item : " & R.Cells(GrdTag_ItmName).Value & " ; Material Centre : " & C_MS.MasterCode2Name(Line.MatCentCode)
        Dim Qty As String = "Qty : " & KPQuantityFormat(R.Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & R.Cells(GrdTag_MainUnit).Value
        YesNoClick = 0
        If SaleSideScreen() Then
            Dim F As New frmItemSalesBatch
            F.lblItem.Text = Caption : F.lblOpnStk.Text = Qty
            F.FormID = FormID : F.ItemGridSrno = GridRowIndex + 1 : F.ItemCode = Line.ItemCode : F.MCCode = Line.MatCentCode
            F.BinCode = C_MS.MasterMC2BinDefCode(Line.MatCentCode) : F.tmpVchCode = ModVchCode : F.Vchcode = ModVchCode : F.Vchtype = InventryVchtype
            F.VchNo = txtVchNo.TextBox1.Text : F.Dated = vchData.VchDate : F.ManufDated = vchData.VchDate
            F.MainQty = Val(R.Cells(GrdTag_MainQty).Value & "") : F.AltQty = Val(R.Cells(GrdTag_AltQty).Value & "") : F.SubQty = Val(R.Cells(GrdTag_SubQty).Value & "")
            F.MainUnit = R.Cells(GrdTag_MainUnit).Value & "" : F.AltUnit = R.Cells(GrdTag_AltUnit).Value & "" : F.SubUnit = R.Cells(GrdTag_SubUnit).Value & ""
            F.tmpConFAU = Val(R.Cells(GrdTag_ConFAU).Value & "") : F.tmpConFSU = Val(R.Cells(GrdTag_ConFSU).Value & "")
            F.tmpAltContype = R.Cells(GrdTag_ConFTypeAU).Value & "" : F.tmpSubContype = R.Cells(GrdTag_ConFTypeSU).Value & ""
            F.tmpMasterSalePrice = Item.MainSalePrice : F.tmpMasterMrp = Item.MainMRPPrice : F.tmpMasterListPrice = Item.MainSalePrice
            F.ListPriceAppliedOn = Item.SalePriceAppON
            F.ShowDialog(Me)
            F.Dispose()
        Else
            Dim F As New frmItemPurchBatch
            F.lblItem.Text = Caption : F.lblOpnStk.Text = Qty
            F.FormID = FormID : F.ItemGridSrno = GridRowIndex + 1 : F.ItemCode = Line.ItemCode : F.MCCode = Line.MatCentCode
            F.BinCode = C_MS.MasterMC2BinDefCode(Line.MatCentCode) : F.tmpVchCode = ModVchCode : F.Vchcode = ModVchCode : F.Vchtype = InventryVchtype
            F.VchNo = txtVchNo.TextBox1.Text : F.Dated = vchData.VchDate : F.ManufDated = vchData.VchDate : F.ExpiryDays = Item.ExpiryDays
            F.MainQty = Val(R.Cells(GrdTag_MainQty).Value & "") : F.AltQty = Val(R.Cells(GrdTag_AltQty).Value & "") : F.SubQty = Val(R.Cells(GrdTag_SubQty).Value & "")
            F.MainUnit = R.Cells(GrdTag_MainUnit).Value & "" : F.AltUnit = R.Cells(GrdTag_AltUnit).Value & "" : F.SubUnit = R.Cells(GrdTag_SubUnit).Value & ""
            F.tmpConFAU = Val(R.Cells(GrdTag_ConFAU).Value & "") : F.tmpConFSU = Val(R.Cells(GrdTag_ConFSU).Value & "")
            F.tmpAltContype = R.Cells(GrdTag_ConFTypeAU).Value & "" : F.tmpSubContype = R.Cells(GrdTag_ConFTypeSU).Value & ""
            F.tmpMasterSalePrice = Item.MainSalePrice : F.tmpMasterMrp = Item.MainMRPPrice : F.tmpMasterListPrice = Item.MainPurPrice
            F.ListPriceAppliedOn = Item.PurPriceAppON
            F.ShowDialog(Me)
            F.Dispose()
        End If
    End Sub

    ' Likewise Enter on the quantity of a serial-numbered item's line (Serial No. Wise Details on in the company's
    ' features, the item's Serial No. Wise Details Y) opens the serial screen of the voucher's side: the purchase one,
    ' which takes the line's serial numbers, or the sale one (also for a sale order or quotation), which offers the
    ' serials in stock. Both keep them in
    ' VchItemSerialNumer under the line (VchItemSN the row number, the line's bin), where the save gathers them
    ' (GetSerialNumberDetails).
    Private Sub OpenItemSerial(ByVal GridRowIndex As Integer)
        If Not ConfInventoryVij.SerialNoWiseDetails OrElse vchData.GridInfo Is Nothing OrElse GridRowIndex > UBound(vchData.GridInfo) Then Exit Sub
        Dim R As DataGridViewRow = KpGridW1.Grid.Rows(GridRowIndex)
        Dim Line As InventryVoucherUDT.TranInvBodyDetails = vchData.GridInfo(GridRowIndex)
        If Line.ItemCode = 0 OrElse Val(R.Cells(GrdTag_MainQty).Value & "") = 0 Then Exit Sub
        Dim Item As MasterStuctures.udtMasterItem = MasterStuctures.LoadItemMaster(Line.ItemCode)
        If Not Item.SerialNoWise Then Exit Sub
        Dim Caption As String = "Item : " & R.Cells(GrdTag_ItmName).Value & " ; Material Centre : " & C_MS.MasterCode2Name(Line.MatCentCode)
        Dim Qty As String = "Qty : " & KPQuantityFormat(R.Cells(GrdTag_MainQty).Value, ConfInventoryVij.QtyDecimal) & " " & R.Cells(GrdTag_MainUnit).Value
        YesNoClick = 0
        If SaleSideScreen() Then
            Dim F As New frmVchSerialNoSalesDetails
            F.lblItem.Text = Caption : F.lblOpnStk.Text = Qty
            F.FormID = FormID : F.ItemGridSrno = GridRowIndex + 1 : F.ItemCode = Line.ItemCode : F.MCCode = Line.MatCentCode
            F.BINCode = C_MS.MasterMC2BinDefCode(Line.MatCentCode) : F.tmpVchCode = ModVchCode : F.VchType = InventryVchtype : F.Dated = vchData.VchDate : F.PartyCode = vchData.Party
            F.MainQty = Val(R.Cells(GrdTag_MainQty).Value & "") : F.AltQty = Val(R.Cells(GrdTag_AltQty).Value & "") : F.SubQty = Val(R.Cells(GrdTag_SubQty).Value & "") : F.ItemOpnValue = F.MainQty
            F.MainUnit = R.Cells(GrdTag_MainUnit).Value & "" : F.AltUnit = R.Cells(GrdTag_AltUnit).Value & "" : F.SubUnit = R.Cells(GrdTag_SubUnit).Value & ""
            F.tmpConFAU = Val(R.Cells(GrdTag_ConFAU).Value & "") : F.tmpConFSU = Val(R.Cells(GrdTag_ConFSU).Value & "")
            F.tmpAltContype = R.Cells(GrdTag_ConFTypeAU).Value & "" : F.tmpSubContype = R.Cells(GrdTag_ConFTypeSU).Value & ""
            F.tmpMasterSalePrice = Item.MainSalePrice : F.tmpMasterMrp = Item.MainMRPPrice : F.SrNoAvgPrice = Item.MainSalePrice
            F.ShowDialog(Me)
            F.Dispose()
        Else
            Dim F As New frmVchSerialNoDetails
            F.lblItem.Text = Caption : F.lblOpnStk.Text = Qty
            F.FormID = FormID : F.ItemGridSrno = GridRowIndex + 1 : F.ItemCode = Line.ItemCode : F.MCCode = Line.MatCentCode
            F.BINCode = C_MS.MasterMC2BinDefCode(Line.MatCentCode) : F.tmpVchCode = ModVchCode : F.VchType = InventryVchtype : F.Dated = vchData.VchDate : F.PartyCode = vchData.Party
            F.MainQty = Val(R.Cells(GrdTag_MainQty).Value & "") : F.AltQty = Val(R.Cells(GrdTag_AltQty).Value & "") : F.SubQty = Val(R.Cells(GrdTag_SubQty).Value & "") : F.ItemOpnValue = F.MainQty
            F.MainUnit = R.Cells(GrdTag_MainUnit).Value & "" : F.AltUnit = R.Cells(GrdTag_AltUnit).Value & "" : F.SubUnit = R.Cells(GrdTag_SubUnit).Value & ""
            F.tmpConFAU = Val(R.Cells(GrdTag_ConFAU).Value & "") : F.tmpConFSU = Val(R.Cells(GrdTag_ConFSU).Value & "")
            F.tmpAltContype = R.Cells(GrdTag_ConFTypeAU).Value & "" : F.tmpSubContype = R.Cells(GrdTag_ConFTypeSU).Value & ""
            F.tmpMasterSalePrice = Item.MainSalePrice : F.tmpMasterMrp = Item.MainMRPPrice
            F.ShowDialog(Me)
            F.Dispose()
        End If
    End Sub

    ' Modify: the batches the voucher keeps (BatchDetails, ItemSrno its line's SrNo) back into the working table under
    ' the lines' rows, with their quantities as the batch screens give them (unsigned), so the screens show them again
    ' and a save keeps them.
    Private Sub LoadModifyBatches()
        If vchData.GridInfo Is Nothing Then Exit Sub
        Const Cols As String = "Method, VchNo, Dated, ExpDated, MfgDated, BatchNo, MasterCode1, MasterCode2, BinCode, Srno, MainPrice, AltPrice, SubPrice, MRP, SalePrice1, SalePrice2, SalePrice3, Narration, DrugLic1, DrugLic2, ManufactureName, SupplierName, ListPrice, Discount, Markup, GrdPrice, GrdAmount, AutoNo, V1, V2, V3, V4, V5"
        For I As Integer = 0 To UBound(vchData.GridInfo)
            If vchData.GridInfo(I).ItemCode = 0 Then Exit For
            GlobalConstant.KP_Query("Delete From VchBatchDetails Where FormID = ? And ItemSrno = ?", 2, FormID, I + 1)
            Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select " & Cols & ", MainQty, AltQty, SubQty From BatchDetails Where vchcode = ? And ItemSrno = ? Order By Srno", 1, ModVchCode, vchData.GridInfo(I).SrNo)
            Do While Not Rs.EOF
                Dim Values As New List(Of Object) From {FormID, ModVchCode, InventryVchtype, I + 1}
                For Each C As String In Split(Cols, ", ") : Values.Add(Rs.Fields(C).Value) : Next
                For Each C As String In New String() {"MainQty", "AltQty", "SubQty"} : Values.Add(Math.Abs(Val(Rs.Fields(C).Value & ""))) : Next
                GlobalConstant.KP_Query("Insert Into VchBatchDetails (FormID, Vchcode, Vchtype, ItemSrno, " & Cols & ", MainQty, AltQty, SubQty) Values (" & String.Join(", ", Enumerable.Repeat("?", Values.Count)) & ")", 2, Values.ToArray())
                Rs.MoveNext()
            Loop
        Next
    End Sub
End Class
