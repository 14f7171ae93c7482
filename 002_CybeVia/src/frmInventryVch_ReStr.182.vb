' Handles Enter on an item row of the voucher grid. It blanks the current row, writes the chosen
' list item's name and the voucher's multi-price list into it, and turns that name into an item
' code. A chain of voucher-type and mode tests then loads the item record into the shared Itm
' field. Finally it loads the item's tax category and writes the item's name and alias back into
' the row. It works through form-level state: tmpListItmName is read, and CountTest,
' NewItemSkip_Function, tmpListItmCode, tmpItem_Code, TaxCat and ItmFromListMasters are set.
Imports GALRAZO
Partial Public Class frmInventryVch_ReStr

    Private Async Sub KpGridW1_RowKeyDownGrid(sender As Object, e As System.Windows.Forms.KeyEventArgs)

        ' Key code 13 is Enter; every other key leaves the row and all fields untouched.
        If e.KeyCode = 13 Then

            ' These two fields are set before the empty-name exit below, so they change even when
            ' no item is loaded.
            CountTest = 0
            NewItemSkip_Function = True

            ' Every cell of the current row is cleared first, so no value from a previously chosen
            ' item survives in columns that the load does not refill.
            For n = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(n).Value = Nothing
            Next


            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Alias).Value = tmpListItmName
            ' The price list is stored in the cell first because each load call below reads it
            ' back from that cell as an argument.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value = vchData.ItemMultiPriceLst

            ' With no item name selected, the method stops here and leaves the row blank except
            ' for the alias and price-list cells just written.
            If tmpListItmName = "" Then Exit Sub
            ' Unless the last purchase price is to be picked, the purchase voucher code is zeroed
            ' before it is passed to every load call below.
            If udtPurchaseVch_Det.PickLastPurPrice <> True Then
                udtPurchaseVch_Det.PurVchCode = 0
            End If
            ' The code must convert with CLng in the calls below, so a non-numeric result would
            ' throw there.
            tmpListItmCode = C_MS.MasterName2Code(tmpListItmName, 6, 0)

            ' The If blocks below run one after another, not as one chain, so when several match,
            ' the last one that runs decides Itm. For example, type 5 in a mode other than
            ' Purchase Return Challan is first loaded here and then reloaded at the next-but-one
            ' block. This branch alone passes the sale price mode together with the voucher's
            ' MatCent and the bill-reference tag.
            If Not txtMode.TextBox1.Text = "Purchase Return Challan" And (InventryVchtype = 9 Or InventryVchtype = 29 Or InventryVchtype = 3 Or InventryVchtype = 12 Or InventryVchtype = 26 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26) Then _
                Itm = NewMasterService.LoadItemInfo_Vch(CLng(tmpListItmCode), tmpListItmName, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, False, vchData.MatCent, "", "", "", ConfAcctVij.udtAccountBillByBillConfigDet.TagBillRef)

            ' Any voucher in Purchase Return Challan mode takes this purchase-price load, whatever
            ' its type.
            If txtMode.TextBox1.Text = "Purchase Return Challan" Or InventryVchtype = 2 Or InventryVchtype = 28 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 10 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 13 Or InventryVchtype = 27 Then _
                Itm = NewMasterService.LoadItemInfo_Vch(CLng(tmpListItmCode), tmpListItmName, False, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, False, 201, "", "", "", 1)

            ' Types 8 and 6 reach both this block and the one above, and this call, passing True
            ' as the eleventh argument, replaces the earlier result.
            If InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 8 Or InventryVchtype = 6 Then _
                Itm = NewMasterService.LoadItemInfo_Vch(CLng(tmpListItmCode), tmpListItmName, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, True, vchData.MatCent, "", "", "", 1)


            ' Because And binds tighter than Or, the Direct test on txtType2 applies only to
            ' Received for Job Work. The other four mode texts qualify without it.
            If (InventryVchtype = 39 Or InventryVchtype = 4 Or InventryVchtype = 11) And (Me.txtMode.TextBox1.Text = "RGP - Returnable Goods" Or Me.txtMode.TextBox1.Text = "NRGP - Non Returnable Goods" Or txtMode.TextBox1.Text = "Issued for Job Work" Or txtMode.TextBox1.Text = "Received after Job Work" Or txtMode.TextBox1.Text = "Received for Job Work" And Me.txtType2.TextBox1.Text = "Direct") Then

                ' Type 11 loads with the sale price mode here, while types 4 and 39 use the
                ' purchase price mode.
                If InventryVchtype = 11 Then
                    Itm = NewMasterService.LoadItemInfo_Vch(CLng(tmpListItmCode), tmpListItmName, False, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, True, vchData.MatCent, "", "", "", 1)
                ElseIf InventryVchtype = 4 Or InventryVchtype = 39 Then
                    Itm = NewMasterService.LoadItemInfo_Vch(CLng(tmpListItmCode), tmpListItmName, False, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, True, vchData.MatCent, "", "", "", 1)
                End If
            End If


            ' In this chain, a fixed type 9 or 2 is passed instead of vchData.VchType, chosen by
            ' whether the mode text is a sales or a purchase challan.
            If InventryVchtype = 11 And (txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Sales Return Challan") Then
                Itm = NewMasterService.LoadItemInfo_Vch(CLng(tmpListItmCode), tmpListItmName, False, vchData.Party, 9, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, False, 201, "", "", "", 1)

            ElseIf InventryVchtype = 11 And (txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan") Then
                Itm = NewMasterService.LoadItemInfo_Vch(CLng(tmpListItmCode), tmpListItmName, False, vchData.Party, 2, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, False, 201, "", "", "", 1)

            ElseIf (InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39) And (txtMode.TextBox1.Text = "Purchase Return Challan" Or txtMode.TextBox1.Text = "Purchase Challan") Then
                ' This branch alone passes the mode text itself as a load argument.
                Itm = NewMasterService.LoadItemInfo_Vch(CLng(tmpListItmCode), tmpListItmName, False, vchData.Party, 2, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, False, 201, txtMode.TextBox1.Text, "", "", 1)

            ElseIf (InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39) And (txtMode.TextBox1.Text = "Sales Challan" Or txtMode.TextBox1.Text = "Sales Return Challan") Then
                Itm = NewMasterService.LoadItemInfo_Vch(CLng(tmpListItmCode), tmpListItmName, False, vchData.Party, 9, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, False, 201, "", "", "", 1)

            ElseIf InventryVchtype = 11 Then
                Itm = NewMasterService.LoadItemInfo_Vch(CLng(tmpListItmCode), tmpListItmName, False, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.SalePriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, False, 201, "", "", "", 1)

            ElseIf (InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39) Then
                Itm = NewMasterService.LoadItemInfo_Vch(CLng(tmpListItmCode), tmpListItmName, False, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, False, 201, "", "", "", 1)

            ElseIf InventryVchtype = 40 Or InventryVchtype = 41 Then
                Itm = NewMasterService.LoadItemInfo_Vch(CLng(tmpListItmCode), tmpListItmName, True, vchData.Party, vchData.VchType, vchData.VchDate, KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMultiPriceLst).Value, ConfInventoryVij.udtInvPriceModeConfigDet.PurPriceMode_MultiPriceList, udtPurchaseVch_Det.PurVchCode, udtPurchaseVch_Det.PickLastPurPrice, True, vchData.MatCent, "", "", "", 1)
            End If

            ' Itm is not reset in this method, so if no block matched, the tax category and the
            ' row are filled from whatever item Itm already held.
            TaxCat = C_MConfig.LoadTaxCategory(Itm.TaxCategory, vchData.VchDate)
            tmpItem_Code = Itm.MasterCode
            ItmFromListMasters = Itm
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value = Itm.Name
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemMasterAlias).Value = Itm.AliasName

        End If

    End Sub

End Class
