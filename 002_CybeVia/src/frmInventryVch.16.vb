' Re-derives the posting accounts and tax columns of every filled grid row after the voucher's
' sale/purchase type or tax settings change, according to STypes.TaxType and STypes.Region. For
' each row it looks up the item master, picks the sales posting account, and picks the tax posting
' accounts from the sale type master keyed by the item's tax category on the voucher date.
' Depending on the case, it either loads tax percentages from STypes and resets amounts, or
' restores them from the row's original tax category columns. Each row then goes through
' UpdateRowSetting, and the TaxType 2 cases also go through ReSetforSTPTChanges. The blocks are
' separate If statements run in order, so a later block can overwrite what an earlier one wrote.
Imports GALRAZO
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has no parameters and no return value; it works only on KpGridW1, vchData, STypes and
    ''' tmpItem_Code. There are five blocks, one per TaxType/Region combination. TaxType 1 with
    ''' Region 1 matches two of them, the second and the last, and both run in that order.
    ''' </summary>
    Private Sub stpt()

        ' Case TaxType 0 with Region 0 or 1. Percentages come from the sale type and all tax
        ' amounts are zeroed. Any other Region value with TaxType 0 leaves the grid untouched.
        If ((STypes.TaxType = 0 And (STypes.Region = 1 Or STypes.Region = 0))) Then

            For r As Integer = 0 To KpGridW1.Grid.RowCount - 1
                ' Rows are handled from the top and the loop stops at the first row whose item
                ' name is empty or Nothing (Len gives 0 for both). Rows below a blank row are not
                ' updated.
                If Len(Me.KpGridW1.Grid.Rows(r).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                ' The item is resolved from vchData.GridInfo at the same index as the grid row
                ' together with the displayed name. This relies on GridInfo staying in step with
                ' the grid row order.
                Dim itm As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(r).ItemCode, KpGridW1.Grid.Rows(r).Cells(GrdTag_ItmName).Value)

                ' tmpItem_Code is form-level state overwritten on every row. After the loop it
                ' holds the code of the last processed item.
                tmpItem_Code = itm.MasterCode

                ' An item with its own sales account takes precedence over the configured account
                ' lookup.
                If itm.SpcSalesAcc Then
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccountPost).Value = itm.SalesAccountName
                Else
                    ' Region 1 passes only the row's IGST percentage to the lookup, and other
                    ' regions pass only CGST and SGST. These are the percentages still in the
                    ' cells before this row's percentages are rewritten further down.
                    If STypes.Region = 1 Then
                        KpGridW1.Grid.Rows(r).Cells(GrdTag_AccountPost).Value = C_MS.GetSalePurchaseAccFromConfig(itm.MasterCode, itm.UnderGrp, STypes.MasterCode, vchData.MatCent, ConfInventoryVij.TagSalePurAcc, KpGridW1.Grid.Rows(r).Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                    Else
                        KpGridW1.Grid.Rows(r).Cells(GrdTag_AccountPost).Value = C_MS.GetSalePurchaseAccFromConfig(itm.MasterCode, itm.UnderGrp, STypes.MasterCode, vchData.MatCent, ConfInventoryVij.TagSalePurAcc, 0, KpGridW1.Grid.Rows(r).Cells(GrdTag_CGSTPer).Value, KpGridW1.Grid.Rows(r).Cells(GrdTag_SGSTPer).Value, InventryVchtype)
                    End If
                End If


                ' The tax category is resolved as of the voucher date, so the same item can map to
                ' different tax codes on different dates.
                Dim TaxCategoryStruct As MasterStuctures.udtMasterTaxCategory = MasterStuctures.LoadTaxCategory(itm.TaxCategory, vchData.VchDate)
                ' The sale type master is keyed by the voucher's sale/purchase type and the
                ' category's IGST tax. The reload inside the following If uses the same arguments.
                Dim salpur As GALRAZO.MasterConfig.udtMasterSalePurchaseType = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCategoryStruct.TaxIGST)
                If Not itm.SpcSalesAcc Then


                    salpur = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCategoryStruct.TaxIGST)
                    ' The first multi-tax entry's IGST account is preferred. A value of 0 falls
                    ' back to the sale type's single IGST account.
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_IGST).Value = salpur.stptMultitax(0).IGSTAcc
                    If salpur.stptMultitax(0).IGSTAcc = 0 Then KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_IGST).Value = salpur.TaxAccIGST
                Else
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_IGST).Value = salpur.TaxAccIGST
                End If
                ' Percentages come from the current sale type rather than the item's category, and
                ' every tax amount column is zeroed.
                KpGridW1.Grid.Rows(r).Cells(GrdTag_IGSTPer).Value = Val(STypes.IGST)
                KpGridW1.Grid.Rows(r).Cells(GrdTag_IGSTAmt).Value = 0

                ' TaxAmt is the plain product of quantity and list price. For example, Qty 3 at 50
                ' gives 150.
                KpGridW1.Grid.Rows(r).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(r).Cells(GrdTag_Qty).Value * KpGridW1.Grid.Rows(r).Cells(GrdTag_ListPriceAllUnit).Value
                ' NetAmt is the same product passed through KPCurrencyFormat with the configured
                ' currency decimal places, so it matches TaxAmt up to that formatting.
                KpGridW1.Grid.Rows(r).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(r).Cells(GrdTag_Qty).Value * KpGridW1.Grid.Rows(r).Cells(GrdTag_ListPriceAllUnit).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)

                KpGridW1.Grid.Rows(r).Cells(GrdTag_CGSTPer).Value = Val(STypes.CGST)
                KpGridW1.Grid.Rows(r).Cells(GrdTag_CGSTAmt).Value = 0

                KpGridW1.Grid.Rows(r).Cells(GrdTag_SGSTPer).Value = Val(STypes.SGST)
                KpGridW1.Grid.Rows(r).Cells(GrdTag_SGSTAmt).Value = 0
                ' All multi-currency amount columns are zeroed.
                KpGridW1.Grid.Rows(r).Cells(GrdTag_IGSTAmt_MultiCurr).Value = 0
                KpGridW1.Grid.Rows(r).Cells(GrdTag_SGSTAmt_MultiCurr).Value = 0
                KpGridW1.Grid.Rows(r).Cells(GrdTag_CGSTAmt_MultiCurr).Value = 0
                KpGridW1.Grid.Rows(r).Cells(GrdTag_TaxAmt_MultiCurr).Value = 0
                KpGridW1.Grid.Rows(r).Cells(GrdTag_NetAmt_MultiCurr).Value = 0

                ' Called once per row after all of that row's cells are written, so it sees the
                ' final account and percentages.
                UpdateRowSetting(r, GrdTag_AccountPost)
            Next

        End If

        ' Case TaxType 1 with Region 1. The only difference from the first block is that the sale
        ' type and the other master code are resolved from the txtSaleType and txtMatCent text
        ' boxes, not from STypes.MasterCode and vchData.MatCent. The final block shares this
        ' condition and runs afterwards.
        If STypes.TaxType = 1 And STypes.Region = 1 Then
            For r As Integer = 0 To KpGridW1.Grid.RowCount - 1
                If Len(Me.KpGridW1.Grid.Rows(r).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                Dim itm As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(r).ItemCode, KpGridW1.Grid.Rows(r).Cells(GrdTag_ItmName).Value)
                tmpItem_Code = itm.MasterCode

                If itm.SpcSalesAcc Then
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccountPost).Value = itm.SalesAccountName
                Else
                    If STypes.Region = 1 Then
                        ' MasterName2Code turns the names typed in the two text boxes into master
                        ' codes before the account lookup.
                        KpGridW1.Grid.Rows(r).Cells(GrdTag_AccountPost).Value = _
                            C_MS.GetSalePurchaseAccFromConfig(itm.MasterCode, _
                                                         itm.UnderGrp, _
                                                         C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 13), _
                                                         C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), ConfInventoryVij.TagSalePurAcc, _
                                                         KpGridW1.Grid.Rows(r).Cells(GrdTag_IGSTPer).Value, _
                                                        0, _
                                                        0, InventryVchtype)
                    Else
                        KpGridW1.Grid.Rows(r).Cells(GrdTag_AccountPost).Value = _
                         C_MS.GetSalePurchaseAccFromConfig(itm.MasterCode, _
                                                        itm.UnderGrp, _
                                                        C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 13), _
                                                        C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), ConfInventoryVij.TagSalePurAcc, _
                                                        0, _
                                                       KpGridW1.Grid.Rows(r).Cells(GrdTag_CGSTPer).Value, _
                                                      KpGridW1.Grid.Rows(r).Cells(GrdTag_SGSTPer).Value, InventryVchtype)
                    End If

                End If
                Dim TaxCategoryStruct As MasterStuctures.udtMasterTaxCategory = MasterStuctures.LoadTaxCategory(itm.TaxCategory, vchData.VchDate)
                Dim salpur As GALRAZO.MasterConfig.udtMasterSalePurchaseType = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCategoryStruct.TaxIGST)
                If Not itm.SpcSalesAcc Then
                    salpur = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCategoryStruct.TaxIGST)
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_IGST).Value = salpur.stptMultitax(0).IGSTAcc
                    If salpur.stptMultitax(0).IGSTAcc = 0 Then KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_IGST).Value = salpur.TaxAccIGST
                Else
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_IGST).Value = salpur.TaxAccIGST
                End If
                ' In this case the percentages written here are later replaced by the final block
                ' with the original category percentages. The TaxAmt, NetAmt and zeroed amounts
                ' written in this block remain.
                KpGridW1.Grid.Rows(r).Cells(GrdTag_IGSTPer).Value = Val(STypes.IGST)
                KpGridW1.Grid.Rows(r).Cells(GrdTag_IGSTAmt).Value = 0

                KpGridW1.Grid.Rows(r).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(r).Cells(GrdTag_Qty).Value * KpGridW1.Grid.Rows(r).Cells(GrdTag_ListPriceAllUnit).Value
                KpGridW1.Grid.Rows(r).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(r).Cells(GrdTag_Qty).Value * KpGridW1.Grid.Rows(r).Cells(GrdTag_ListPriceAllUnit).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)

                KpGridW1.Grid.Rows(r).Cells(GrdTag_CGSTPer).Value = Val(STypes.CGST)
                KpGridW1.Grid.Rows(r).Cells(GrdTag_CGSTAmt).Value = 0

                KpGridW1.Grid.Rows(r).Cells(GrdTag_SGSTPer).Value = Val(STypes.SGST)
                KpGridW1.Grid.Rows(r).Cells(GrdTag_SGSTAmt).Value = 0
                KpGridW1.Grid.Rows(r).Cells(GrdTag_IGSTAmt_MultiCurr).Value = 0
                KpGridW1.Grid.Rows(r).Cells(GrdTag_SGSTAmt_MultiCurr).Value = 0
                KpGridW1.Grid.Rows(r).Cells(GrdTag_CGSTAmt_MultiCurr).Value = 0
                KpGridW1.Grid.Rows(r).Cells(GrdTag_TaxAmt_MultiCurr).Value = 0
                KpGridW1.Grid.Rows(r).Cells(GrdTag_NetAmt_MultiCurr).Value = 0

                UpdateRowSetting(r, GrdTag_AccountPost)

            Next

        End If


        ' Case TaxType 2 with Region 1. The IGST, CGST, SGST, cess and additional cess posting
        ' accounts are all filled. Percentages are restored from the original category columns
        ' instead of taken from STypes.
        If STypes.TaxType = 2 And STypes.Region = 1 Then
            For r As Integer = 0 To KpGridW1.Grid.RowCount - 1
                If Len(Me.KpGridW1.Grid.Rows(r).Cells(GrdTag_ItmName).Value) = 0 Then Exit For

                Dim itm As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(r).ItemCode, KpGridW1.Grid.Rows(r).Cells(GrdTag_ItmName).Value)
                tmpItem_Code = itm.MasterCode
                If itm.SpcSalesAcc Then
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccountPost).Value = itm.SalesAccountName
                Else
                    If STypes.Region = 1 Then
                        KpGridW1.Grid.Rows(r).Cells(GrdTag_AccountPost).Value = _
                            C_MS.GetSalePurchaseAccFromConfig(itm.MasterCode, _
                                                         itm.UnderGrp, _
                                                         C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 13), _
                                                         C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), ConfInventoryVij.TagSalePurAcc, _
                                                         KpGridW1.Grid.Rows(r).Cells(GrdTag_IGSTPer).Value, _
                                                        0, _
                                                        0, InventryVchtype)
                    Else
                        KpGridW1.Grid.Rows(r).Cells(GrdTag_AccountPost).Value = _
                           C_MS.GetSalePurchaseAccFromConfig(itm.MasterCode, _
                                                        itm.UnderGrp, _
                                                        C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 13), _
                                                        C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), ConfInventoryVij.TagSalePurAcc, _
                                                        0, _
                                                       KpGridW1.Grid.Rows(r).Cells(GrdTag_CGSTPer).Value, _
                                                     KpGridW1.Grid.Rows(r).Cells(GrdTag_SGSTPer).Value, InventryVchtype)
                    End If

                End If
                ' Same voucher-date category lookup as in the earlier blocks.
                Dim TaxCategoryStruct As MasterStuctures.udtMasterTaxCategory = MasterStuctures.LoadTaxCategory(itm.TaxCategory, vchData.VchDate)
                Dim salpur As GALRAZO.MasterConfig.udtMasterSalePurchaseType = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCategoryStruct.TaxIGST)
                If Not itm.SpcSalesAcc Then
                    salpur = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCategoryStruct.TaxIGST)
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_IGST).Value = salpur.stptMultitax(0).IGSTAcc
                    If salpur.stptMultitax(0).IGSTAcc = 0 Then KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_IGST).Value = salpur.TaxAccIGST
                Else
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_IGST).Value = salpur.TaxAccIGST
                End If
                ' The sale type is reloaded keyed by the category's CGST tax, and the CGST posting
                ' account is chosen from it with the same multi-tax-first fallback as IGST.
                salpur = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCategoryStruct.TaxCGST)
                If Not itm.SpcSalesAcc Then
                    salpur = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCategoryStruct.TaxCGST)
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_CGST).Value = salpur.stptMultitax(0).CGSTAcc
                    If salpur.stptMultitax(0).CGSTAcc = 0 Then KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_CGST).Value = salpur.TaxAccCGST
                Else
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_CGST).Value = salpur.TaxAccCGST
                End If
                ' Both cess posting accounts are read from the CGST-keyed sale type load, before
                ' salpur is replaced by the SGST-keyed load.
                KpGridW1.Grid.Rows(r).Cells(GrdTag_CessAccPost).Value = salpur.TaxAccCess
                KpGridW1.Grid.Rows(r).Cells(GrdTag_ACessAccPost).Value = salpur.TaxAccAddcess
                ' The SGST posting account is chosen the same way, from a load keyed by the
                ' category's SGST tax.
                salpur = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCategoryStruct.TaxSGST)
                If Not itm.SpcSalesAcc Then
                    salpur = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCategoryStruct.TaxSGST)
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_SGST).Value = salpur.stptMultitax(0).SGSTAcc
                    If salpur.stptMultitax(0).SGSTAcc = 0 Then KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_SGST).Value = salpur.TaxAccSGST
                Else
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_SGST).Value = salpur.TaxAccSGST
                End If
                ' The row's original IGST, CGST and SGST category percentages are copied back into
                ' the active columns, undoing any earlier override. Amount columns are not touched
                ' in this block.
                KpGridW1.Grid.Rows(r).Cells(GrdTag_IGSTPer).Value = KpGridW1.Grid.Rows(r).Cells(GrdTag_OrginalTaxCategory_IGST).Value
                KpGridW1.Grid.Rows(r).Cells(GrdTag_CGSTPer).Value = KpGridW1.Grid.Rows(r).Cells(GrdTag_OrginalTaxCategory_CGST).Value
                KpGridW1.Grid.Rows(r).Cells(GrdTag_SGSTPer).Value = KpGridW1.Grid.Rows(r).Cells(GrdTag_OrginalTaxCategory_SGST).Value

                UpdateRowSetting(r, GrdTag_AccountPost)
                ' ReSetforSTPTChanges runs after UpdateRowSetting, so it starts from the row as
                ' already refreshed. It is given the row index and 0.
                Call ReSetforSTPTChanges(r, 0)
            Next
        End If


        ' Case TaxType 2 with Region 0. Accounts are assigned as in the previous block, but IGST
        ' is cleared and only CGST and SGST keep their original category percentages.
        If STypes.TaxType = 2 And STypes.Region = 0 Then
            For r As Integer = 0 To KpGridW1.Grid.RowCount - 1
                If Len(Me.KpGridW1.Grid.Rows(r).Cells(GrdTag_ItmName).Value) = 0 Then Exit For

                Dim itm As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(r).ItemCode, KpGridW1.Grid.Rows(r).Cells(GrdTag_ItmName).Value)
                tmpItem_Code = itm.MasterCode
                If itm.SpcSalesAcc Then
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccountPost).Value = itm.SalesAccountName
                Else

                    If STypes.Region = 1 Then
                        KpGridW1.Grid.Rows(r).Cells(GrdTag_AccountPost).Value = _
                            C_MS.GetSalePurchaseAccFromConfig(itm.MasterCode, _
                                                         itm.UnderGrp, _
                                                         C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 13), _
                                                         C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), ConfInventoryVij.TagSalePurAcc, _
                                                         KpGridW1.Grid.Rows(r).Cells(GrdTag_IGSTPer).Value, _
                                                        0, _
                                                        0, InventryVchtype)
                    Else
                        KpGridW1.Grid.Rows(r).Cells(GrdTag_AccountPost).Value = _
                           C_MS.GetSalePurchaseAccFromConfig(itm.MasterCode, _
                                                        itm.UnderGrp, _
                                                        C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 13), _
                                                        C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), ConfInventoryVij.TagSalePurAcc, _
                                                        0, _
                                                       KpGridW1.Grid.Rows(r).Cells(GrdTag_CGSTPer).Value, _
                                                     KpGridW1.Grid.Rows(r).Cells(GrdTag_SGSTPer).Value, InventryVchtype)
                    End If
                End If
                ' Same voucher-date category lookup and IGST/CGST/SGST account selection as in the
                ' Region 1 block.
                Dim TaxCategoryStruct As MasterStuctures.udtMasterTaxCategory = MasterStuctures.LoadTaxCategory(itm.TaxCategory, vchData.VchDate)
                Dim salpur As GALRAZO.MasterConfig.udtMasterSalePurchaseType = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCategoryStruct.TaxIGST)
                If Not itm.SpcSalesAcc Then
                    salpur = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCategoryStruct.TaxIGST)
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_IGST).Value = salpur.stptMultitax(0).IGSTAcc
                    If salpur.stptMultitax(0).IGSTAcc = 0 Then KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_IGST).Value = salpur.TaxAccIGST
                Else
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_IGST).Value = salpur.TaxAccIGST
                End If
                salpur = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCategoryStruct.TaxCGST)
                If Not itm.SpcSalesAcc Then
                    salpur = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCategoryStruct.TaxCGST)
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_CGST).Value = salpur.stptMultitax(0).CGSTAcc
                    If salpur.stptMultitax(0).CGSTAcc = 0 Then KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_CGST).Value = salpur.TaxAccCGST
                Else
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_CGST).Value = salpur.TaxAccCGST
                End If
                KpGridW1.Grid.Rows(r).Cells(GrdTag_CessAccPost).Value = salpur.TaxAccCess
                KpGridW1.Grid.Rows(r).Cells(GrdTag_ACessAccPost).Value = salpur.TaxAccAddcess
                salpur = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCategoryStruct.TaxSGST)
                If Not itm.SpcSalesAcc Then
                    salpur = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCategoryStruct.TaxSGST)
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_SGST).Value = salpur.stptMultitax(0).SGSTAcc
                    If salpur.stptMultitax(0).SGSTAcc = 0 Then KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_SGST).Value = salpur.TaxAccSGST
                Else
                    KpGridW1.Grid.Rows(r).Cells(GrdTag_AccPostTax_SGST).Value = salpur.TaxAccSGST
                End If
                ' For this region IGST percentage and amount become 0. CGST and SGST percentages
                ' are restored from the original columns and their amounts are zeroed.
                KpGridW1.Grid.Rows(r).Cells(GrdTag_IGSTPer).Value = 0
                KpGridW1.Grid.Rows(r).Cells(GrdTag_IGSTAmt).Value = 0
                KpGridW1.Grid.Rows(r).Cells(GrdTag_CGSTPer).Value = KpGridW1.Grid.Rows(r).Cells(GrdTag_OrginalTaxCategory_CGST).Value
                KpGridW1.Grid.Rows(r).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(r).Cells(GrdTag_SGSTPer).Value = KpGridW1.Grid.Rows(r).Cells(GrdTag_OrginalTaxCategory_SGST).Value
                KpGridW1.Grid.Rows(r).Cells(GrdTag_SGSTAmt).Value = 0

                UpdateRowSetting(r, GrdTag_AccountPost)
                ' Each row is refreshed and then reset, in the same order as in the Region 1
                ' block.
                Call ReSetforSTPTChanges(r, 0)
            Next
        End If


        ' Runs after the second block under the same TaxType 1 and Region 1 condition. The net
        ' result of that case is the accounts, TaxAmt and NetAmt from the second block combined
        ' with the original category percentages from here.
        If STypes.TaxType = 1 And STypes.Region = 1 Then
            For r As Integer = 0 To KpGridW1.Grid.RowCount - 1
                ' Exit Sub ends the method here. Because this is the last block, that has the same
                ' effect as Exit For.
                If Len(Me.KpGridW1.Grid.Rows(r).Cells(GrdTag_ItmName).Value) = 0 Then Exit Sub
                ' All three active percentages are restored from the original category columns and
                ' their amounts are zeroed.
                KpGridW1.Grid.Rows(r).Cells(GrdTag_IGSTPer).Value = KpGridW1.Grid.Rows(r).Cells(GrdTag_OrginalTaxCategory_IGST).Value
                KpGridW1.Grid.Rows(r).Cells(GrdTag_IGSTAmt).Value = 0

                KpGridW1.Grid.Rows(r).Cells(GrdTag_CGSTPer).Value = KpGridW1.Grid.Rows(r).Cells(GrdTag_OrginalTaxCategory_CGST).Value
                KpGridW1.Grid.Rows(r).Cells(GrdTag_CGSTAmt).Value = 0

                KpGridW1.Grid.Rows(r).Cells(GrdTag_SGSTPer).Value = KpGridW1.Grid.Rows(r).Cells(GrdTag_OrginalTaxCategory_SGST).Value
                KpGridW1.Grid.Rows(r).Cells(GrdTag_SGSTAmt).Value = 0
                ' This block calls UpdateRowSetting but not ReSetforSTPTChanges.
                UpdateRowSetting(r, GrdTag_AccountPost)
            Next
        End If

    End Sub

End Class
