' Re-derives the posting accounts and tax rates of each item row in the voucher grid after the
' sale/purchase type changes, branching on the type's tax type and region. For each row up to the
' first one with a blank item name, it reloads the item master, picks the sales account, then
' reads IGST/CGST/SGST posting accounts from the sale type record keyed by the item's tax
' category. Rates come either from the sale type or from the row's saved original tax category
' cells, and amounts are zeroed for the later recalculation. The class fields tmpItem_Code and
' TaxCat are overwritten row by row, so they end up holding the last processed row's values.
Imports GALRAZO
Imports AxWBCXCLib.AxWBCXC
Imports WBCXCLib.ElgelampConst
Imports WBCXCLib.EnumStructure
Imports System.Drawing.Printing
Imports System.Printing
Imports INDOTEXTPOSLib
Imports CybeVia.GlobalConstant
Imports CybeVia.NewMasterService
Imports GALRAZO.MasterConfig
Imports System.Text.UTF8Encoding

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Runs up to five independent blocks chosen by STypes.TaxType and STypes.Region. Tax type 1
    ''' with region 1 matches two of them, and they run in order, so that combination is processed
    ''' twice. A combination that matches no block, such as tax type 1 with region 0, leaves the
    ''' grid untouched. Each block walks rows from index 0 and relies on vchData.GridInfo having an
    ''' entry at the same index as every named grid row.
    ''' </summary>
    Private Sub stpt()
        ' Reused for each sale type lookup in a row; each tax head reloads it, so its fields only
        ' ever reflect the most recent LoadSaleTypeMaster call.
        Dim stpt As udtMasterSalePurchaseType
        Dim Itm As NewMasterService.udtMasterItem
        ' Tax type 0 covers both region 0 and region 1; the region only decides which rate cells
        ' feed the account lookup.
        If STypes.TaxType = 0 And (STypes.Region = 1 Or STypes.Region = 0) Then
            For i1 As Int32 = 0 To KpGridW1.Grid.RowCount - 1
                ' The first row with an empty item name ends the loop, so any filled rows after a
                ' blank row are never updated.
                If Len(KpGridW1.Grid.Rows(i1).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                ' The item is looked up by the stored item code together with the name shown in
                ' the row, so both must still match the row being processed.
                Itm = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(i1).ItemCode, KpGridW1.Grid.Rows(i1).Cells(GrdTag_ItmName).Value)
                tmpItem_Code = Itm.MasterCode
                ' An item flagged with its own sales account keeps that account regardless of sale
                ' type; otherwise the account comes from configuration.
                If Itm.SpcSalesAcc = True Then
                    KpGridW1.Grid.Rows(i1).Cells(GrdTag_AccountPost).Value = Itm.SalesAccountName
                Else
                    If STypes.Region = 1 Then
                        ' The IGST rate passed here is the row's current cell value, read before
                        ' the rate is overwritten further down. Moving the rate assignments above
                        ' this call would change which account is chosen.
                        KpGridW1.Grid.Rows(i1).Cells(GrdTag_AccountPost).Value = C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.MatCent, ConfInventoryVij.TagSalePurAcc, KpGridW1.Grid.Rows(i1).Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                    Else
                        KpGridW1.Grid.Rows(i1).Cells(GrdTag_AccountPost).Value = C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.MatCent, ConfInventoryVij.TagSalePurAcc, 0, KpGridW1.Grid.Rows(i1).Cells(GrdTag_CGSTPer).Value, KpGridW1.Grid.Rows(i1).Cells(GrdTag_SGSTPer).Value, InventryVchtype)
                    End If
                End If



                ' The tax category is resolved as of the voucher date, so the same item can map to
                ' different tax heads on different dates.
                TaxCat = C_MConfig.LoadTaxCategory(Itm.TaxCategory, vchData.VchDate)

                ' The record loaded here is the one the special-account Else branch below reads
                ' TaxAccIGST from.
                stpt = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCat.TaxIGST)

                If Itm.SpcSalesAcc = False Then
                    stpt = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCat.TaxIGST)
                    ' For ordinary items, the first multitax entry's IGST account wins, and a
                    ' value of 0 there falls back to the sale type's general IGST account. For
                    ' example, IGSTAcc 0 with TaxAccIGST 512 posts to 512.
                    KpGridW1.Grid.Rows(i1).Cells(GrdTag_AccPostTax_IGST).Value = stpt.stptMultitax(0).IGSTAcc
                    If stpt.stptMultitax(0).IGSTAcc = 0 Then
                        KpGridW1.Grid.Rows(i1).Cells(GrdTag_AccPostTax_IGST).Value = stpt.TaxAccIGST
                    End If
                Else
                    KpGridW1.Grid.Rows(i1).Cells(GrdTag_AccPostTax_IGST).Value = stpt.TaxAccIGST
                End If
                ' Val turns the sale type's rate into a number, giving 0 for text that does not
                ' start with a number.
                KpGridW1.Grid.Rows(i1).Cells(GrdTag_IGSTPer).Value = Val(STypes.IGST)
                KpGridW1.Grid.Rows(i1).Cells(GrdTag_IGSTAmt).Value = 0
                ' The taxable value is quantity times list price with no rounding. For example,
                ' quantity 3 at 12.5 gives 37.5 here, and NetAmt gets the same 37.5 passed through
                ' KPCurrencyFormat with the configured decimal places.
                KpGridW1.Grid.Rows(i1).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(i1).Cells(GrdTag_Qty).Value * KpGridW1.Grid.Rows(i1).Cells(GrdTag_ListPriceAllUnit).Value
                KpGridW1.Grid.Rows(i1).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(i1).Cells(GrdTag_Qty).Value * KpGridW1.Grid.Rows(i1).Cells(GrdTag_ListPriceAllUnit).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridW1.Grid.Rows(i1).Cells(GrdTag_CGSTPer).Value = Val(STypes.CGST)
                KpGridW1.Grid.Rows(i1).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(i1).Cells(GrdTag_SGSTPer).Value = Val(STypes.SGST)
                KpGridW1.Grid.Rows(i1).Cells(GrdTag_SGSTAmt).Value = 0
                ' All multi-currency amounts are cleared together with the tax amounts, so nothing
                ' from the previous sale type survives in the row.
                KpGridW1.Grid.Rows(i1).Cells(GrdTag_IGSTAmt_MultiCurr).Value = 0
                KpGridW1.Grid.Rows(i1).Cells(GrdTag_SGSTAmt_MultiCurr).Value = 0
                KpGridW1.Grid.Rows(i1).Cells(GrdTag_CGSTAmt_MultiCurr).Value = 0
                KpGridW1.Grid.Rows(i1).Cells(GrdTag_TaxAmt_MultiCurr).Value = 0
                KpGridW1.Grid.Rows(i1).Cells(GrdTag_NetAmt_MultiCurr).Value = 0
                ' Called only after every cell in the row has been rewritten, so the row setting
                ' sees the new account and rates.
                UpdateRowSetting(i1, GrdTag_AccountPost)
            Next
        End If
        ' Unlike the tax type 0 block, the sale type and material centre codes here come from the
        ' text boxes, converted by name with MasterName2Code, rather than from STypes and vchData.
        If STypes.TaxType = 1 And STypes.Region = 1 Then
            For i As Int32 = 0 To KpGridW1.Grid.RowCount - 1
                If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                Itm = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(i).ItemCode, KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value)
                tmpItem_Code = Itm.MasterCode
                If Itm.SpcSalesAcc = True Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = Itm.SalesAccountName
                Else
                    If STypes.Region = 1 Then
                        ' The codes passed to MasterName2Code are 13 for the sale type box and 11
                        ' for the material centre box; an unknown name in either box feeds
                        ' whatever code that lookup returns into the account lookup.
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 13), C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), ConfInventoryVij.TagSalePurAcc, KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                    Else
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 13), C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), ConfInventoryVij.TagSalePurAcc, 0, KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value, KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value, InventryVchtype)
                    End If
                End If

                TaxCat = C_MConfig.LoadTaxCategory(Itm.TaxCategory, vchData.VchDate)

                stpt = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCat.TaxIGST)
                If Itm.SpcSalesAcc = False Then
                    stpt = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCat.TaxIGST)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = stpt.stptMultitax(0).IGSTAcc
                    If stpt.stptMultitax(0).IGSTAcc = 0 Then
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = stpt.TaxAccIGST
                    End If
                Else
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = stpt.TaxAccIGST
                End If
                ' These sale type rates do not last: the later block with the same tax type 1 /
                ' region 1 test overwrites them with the row's original tax category rates.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = Val(STypes.IGST)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = 0
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value * KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAllUnit).Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetAmt).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value * KpGridW1.Grid.Rows(i).Cells(GrdTag_ListPriceAllUnit).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = Val(STypes.CGST)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = Val(STypes.SGST)
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = 0
                KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt_MultiCurr).Value = 0
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt_MultiCurr).Value = 0
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt_MultiCurr).Value = 0
                KpGridW1.Grid.Rows(i).Cells(GrdTag_TaxAmt_MultiCurr).Value = 0
                KpGridW1.Grid.Rows(i).Cells(GrdTag_NetAmt_MultiCurr).Value = 0
                UpdateRowSetting(i, GrdTag_AccountPost)
            Next
        End If
        ' Tax type 2 resolves separate posting accounts for IGST, CGST and SGST. It keeps the
        ' row's own rates instead of the sale type's, and it leaves the amount cells unchanged.
        If STypes.TaxType = 2 And STypes.Region = 1 Then
            For i As Int32 = 0 To KpGridW1.Grid.RowCount - 1
                If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                Itm = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(i).ItemCode, KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value)
                tmpItem_Code = Itm.MasterCode
                If Itm.SpcSalesAcc = True Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = Itm.SalesAccountName
                Else
                    If STypes.Region = 1 Then
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 13), C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), ConfInventoryVij.TagSalePurAcc, KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                    Else
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 13), C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), ConfInventoryVij.TagSalePurAcc, 0, KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value, KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value, InventryVchtype)
                    End If
                End If

                TaxCat = C_MConfig.LoadTaxCategory(Itm.TaxCategory, vchData.VchDate)

                stpt = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCat.TaxIGST)
                If Itm.SpcSalesAcc = False Then
                    stpt = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCat.TaxIGST)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = stpt.stptMultitax(0).IGSTAcc
                    If stpt.stptMultitax(0).IGSTAcc = 0 Then
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = stpt.TaxAccIGST
                    End If
                Else
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = stpt.TaxAccIGST
                End If
                ' The sale type is reloaded with the CGST tax head key, so CGST accounts come from
                ' a different record than IGST accounts for the same row.
                stpt = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCat.TaxCGST)
                If Itm.SpcSalesAcc = False Then
                    stpt = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCat.TaxCGST)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = stpt.stptMultitax(0).CGSTAcc
                    If stpt.stptMultitax(0).CGSTAcc = 0 Then
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = stpt.TaxAccCGST
                    End If
                Else
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = stpt.TaxAccCGST
                End If


                ' Cess and additional cess accounts are taken from the record loaded for the CGST
                ' key. They must stay between the CGST and SGST loads, or they would come from the
                ' SGST-keyed record instead.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAccPost).Value = stpt.TaxAccCess
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAccPost).Value = stpt.TaxAccAddcess

                ' The SGST account follows the same rule as IGST and CGST: the first multitax
                ' entry's account, falling back to the general SGST account when that entry is 0.
                stpt = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCat.TaxSGST)
                If Itm.SpcSalesAcc = False Then
                    stpt = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCat.TaxSGST)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = stpt.stptMultitax(0).SGSTAcc
                    If stpt.stptMultitax(0).SGSTAcc = 0 Then
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = stpt.TaxAccSGST
                    End If
                Else
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = stpt.TaxAccSGST
                End If

                ' Rates are restored from the cells that hold the row's original tax category
                ' values, undoing any rates an earlier sale type had put there.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_IGST).Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value
                UpdateRowSetting(i, GrdTag_AccountPost)
                ' Runs after the rates are restored, so it works on the row's original rates and
                ' the freshly chosen accounts.
                ReSetforSTPTChanges(i, 0)
            Next
        End If
        ' Region 0 uses the same account resolution as region 1 for tax type 2, but it drops IGST
        ' and keeps only the CGST and SGST rates.
        If STypes.TaxType = 2 And STypes.Region = 0 Then
            For i As Int32 = 0 To KpGridW1.Grid.RowCount - 1
                If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                Itm = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(i).ItemCode, KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value)
                tmpItem_Code = Itm.MasterCode
                If Itm.SpcSalesAcc = True Then
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = Itm.SalesAccountName
                Else
                    If STypes.Region = 1 Then
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 13), C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), ConfInventoryVij.TagSalePurAcc, KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                    Else
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_AccountPost).Value = C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 13), C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11), ConfInventoryVij.TagSalePurAcc, 0, KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value, KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value, InventryVchtype)
                    End If
                End If
                TaxCat = C_MConfig.LoadTaxCategory(Itm.TaxCategory, vchData.VchDate)

                stpt = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCat.TaxIGST)
                If Itm.SpcSalesAcc = False Then
                    stpt = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCat.TaxIGST)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = stpt.stptMultitax(0).IGSTAcc
                    If stpt.stptMultitax(0).IGSTAcc = 0 Then
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = stpt.TaxAccIGST
                    End If
                Else
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_IGST).Value = stpt.TaxAccIGST
                End If
                stpt = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCat.TaxCGST)
                If Itm.SpcSalesAcc = False Then
                    stpt = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCat.TaxCGST)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = stpt.stptMultitax(0).CGSTAcc
                    If stpt.stptMultitax(0).CGSTAcc = 0 Then
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = stpt.TaxAccCGST
                    End If
                Else
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_CGST).Value = stpt.TaxAccCGST
                End If

                KpGridW1.Grid.Rows(i).Cells(GrdTag_CessAccPost).Value = stpt.TaxAccCess
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ACessAccPost).Value = stpt.TaxAccAddcess


                stpt = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCat.TaxSGST)
                If Itm.SpcSalesAcc = False Then
                    stpt = C_MConfig.LoadSaleTypeMaster(vchData.SalePurType, TaxCat.TaxSGST)
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = stpt.stptMultitax(0).SGSTAcc
                    If stpt.stptMultitax(0).SGSTAcc = 0 Then
                        KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = stpt.TaxAccSGST
                    End If
                Else
                    KpGridW1.Grid.Rows(i).Cells(GrdTag_AccPostTax_SGST).Value = stpt.TaxAccSGST
                End If

                ' IGST rate and amount are forced to 0 for region 0, while CGST and SGST rates
                ' return to the row's originals and their amounts are cleared.
                KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTPer).Value = 0
                KpGridW1.Grid.Rows(i).Cells(GrdTag_IGSTAmt).Value = 0
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTPer).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_CGST).Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTPer).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_OrginalTaxCategory_SGST).Value
                KpGridW1.Grid.Rows(i).Cells(GrdTag_SGSTAmt).Value = 0
                UpdateRowSetting(i, GrdTag_AccountPost)
                ReSetforSTPTChanges(i, 0)
            Next
        End If
        ' This repeats the test of the second block and runs right after it. The rates just set
        ' from STypes are replaced with the row's original tax category rates, and the tax amounts
        ' are zeroed again.
        If STypes.TaxType = 1 And STypes.Region = 1 Then
            For i2 As Int32 = 0 To KpGridW1.Grid.RowCount - 1
                If Len(KpGridW1.Grid.Rows(i2).Cells(GrdTag_ItmName).Value) = 0 Then Exit For
                ' The original IGST, CGST and SGST rates are all restored here, so under tax type
                ' 1 with region 1 each row ends with its own category rates, not the sale type's.
                KpGridW1.Grid.Rows(i2).Cells(GrdTag_IGSTPer).Value = KpGridW1.Grid.Rows(i2).Cells(GrdTag_OrginalTaxCategory_IGST).Value
                KpGridW1.Grid.Rows(i2).Cells(GrdTag_IGSTAmt).Value = 0
                KpGridW1.Grid.Rows(i2).Cells(GrdTag_CGSTPer).Value = KpGridW1.Grid.Rows(i2).Cells(GrdTag_OrginalTaxCategory_CGST).Value
                KpGridW1.Grid.Rows(i2).Cells(GrdTag_CGSTAmt).Value = 0
                KpGridW1.Grid.Rows(i2).Cells(GrdTag_SGSTPer).Value = KpGridW1.Grid.Rows(i2).Cells(GrdTag_OrginalTaxCategory_SGST).Value
                KpGridW1.Grid.Rows(i2).Cells(GrdTag_SGSTAmt).Value = 0
                ' The row setting is refreshed a second time so that it reflects the restored
                ' rates, not those from the earlier block.
                UpdateRowSetting(i2, GrdTag_AccountPost)

            Next
        End If
    End Sub
End Class
