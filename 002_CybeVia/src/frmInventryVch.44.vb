' Fills in the posting account and the IGST, CGST, SGST, cess and additional cess tax accounts for
' each row of the inventory voucher grid, stopping at the first row with no item name. For each
' row, cvsetSTPT loads the item's master data and the tax category in force on the voucher date.
' It then picks the posting account from one of these: the item's own account, the sales account
' box, or the configured account for the voucher's or the row's material centre. Pur decides, from
' InventryVchtype, whether the item's purchase flags or its sales flags apply. The grid is
' disabled during the pass and returned to its earlier state afterwards.
Imports GALRAZO

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form


    ' A purchase takes the item's own purchase account (and asks it on entry) as a sale takes its sales account.
    Private Function Pur() As Boolean
        ' Example: InventryVchtype 32 is in the list, so Pur is True and the purchase flags and
        ' account are used; for 9 it is False and the sales side is used.
        Return Array.IndexOf(New Long() {2, 32, 8, 6, 4, 39, 13, 27, 10}, InventryVchtype) >= 0
    End Function

    ''' <summary>
    ''' Reads voucher state (vchData, STypes, InventryVchtype, configuration) and writes grid cells
    ''' plus the tmp account code and Enter-key fields.
    ''' </summary>
    Private Sub cvsetSTPT()
        Dim sTPo As NewMasterService.udtMasterSaleType
        Dim ItemRateInfo As NewMasterService.udtMasterItem
        Dim tmpTaxCat As MasterStuctures.udtMasterTaxCategory
        Dim loop1 As Integer
        ' Kept so the Finally block restores whatever state the grid had instead of always
        ' enabling it; while disabled, the DoEvents calls cannot let the user edit rows mid-pass.
        Dim gridWasEnabled As Boolean = KpGridW1.Enabled
        KpGridW1.Enabled = False
        Try
        For loop1 = 0 To KpGridW1.Grid.RowCount - 1
            ' Rows below the first empty item name are never processed. Exit Sub still runs the
            ' Finally block, so the grid is re-enabled.
            If Len(KpGridW1.Grid.Rows(loop1).Cells(GrdTag_ItmName).Value) = 0 Then Exit Sub
            With KpGridW1.Grid.Rows(loop1)
                ' The item is looked up by the code in vchData.GridInfo at the same index, so
                ' GridInfo must stay aligned with the grid rows.
                ItemRateInfo = NewMasterService.LoadItemInfo_Vch(vchData.GridInfo(loop1).ItemCode, .Cells(GrdTag_ItmName).Value, True)

                ' The tax category is resolved for the voucher date, so the IGST, CGST and SGST
                ' values passed below depend on that date.
                tmpTaxCat = LoadTaxCategory(ItemRateInfo.TaxCategory, vchData.VchDate)
                Application.DoEvents()

                ' When the applicable specific-account flag is set, the item's own purchase or
                ' sales account name is posted directly.
                If If(Pur, ItemRateInfo.SpcPurcAcc, ItemRateInfo.SpcSalesAcc) Then
                    .Cells(GrdTag_AccountPost).Value = If(Pur, ItemRateInfo.PurAccountName, ItemRateInfo.SalesAccountName)
                ElseIf If(Pur, ItemRateInfo.SpcPurcAccYesNo, ItemRateInfo.SpcSalesAccYesNo) Then
                    EnterkeyForDllProcess = False
                    EnterKey_NotValid = False
                    ' The cell keeps its current account name. tmpPostAcc_Code is set to that
                    ' name's code before and after the self-assignment, and EnterkeyForDllProcess
                    ' is False only while it happens.
                    tmpItemPostAccCode = MasterName2Code(KpGridW1.Grid.Rows(loop1).Cells(GrdTag_AccountPost).Value, 2)
                    tmpPostAcc_Code = tmpItemPostAccCode
                    .Cells(GrdTag_AccountPost).Value = .Cells(GrdTag_AccountPost).Value
                    tmpPostAcc_Code = tmpItemPostAccCode
                    EnterkeyForDllProcess = True
                Else
                    ' Without item-level accounts, a visible sales account box supplies the same
                    ' account for every row.
                    If txtSalesAccount.Visible Then
                        .Cells(GrdTag_AccountPost).Value = txtSalesAccount.TextBox1.Text
                    ElseIf txtMatCent.Visible Then
                        ' Region 1 passes the row's IGST percent with zero CGST and SGST; other
                        ' regions pass zero IGST with the row's CGST and SGST percents. Here the
                        ' voucher-level material centre is used.
                        If STypes.Region = 1 Then
                            .Cells(GrdTag_AccountPost).Value = C_MS.GetSalePurchaseAccFromConfig(ItemRateInfo.MasterCode, ItemRateInfo.UnderGrp, STypes.MasterCode, vchData.MatCent, ConfInventoryVij.TagSalePurAcc, .Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                        Else
                            .Cells(GrdTag_AccountPost).Value = C_MS.GetSalePurchaseAccFromConfig(ItemRateInfo.MasterCode, ItemRateInfo.UnderGrp, STypes.MasterCode, vchData.MatCent, ConfInventoryVij.TagSalePurAcc, 0, .Cells(GrdTag_CGSTPer).Value, .Cells(GrdTag_SGSTPer).Value, InventryVchtype)
                        End If
                    Else
                        ' When no voucher-level material centre box is visible, each row's own
                        ' material centre code is used instead.
                        If STypes.Region = 1 Then
                            .Cells(GrdTag_AccountPost).Value = C_MS.GetSalePurchaseAccFromConfig(ItemRateInfo.MasterCode, ItemRateInfo.UnderGrp, STypes.MasterCode, vchData.GridInfo(loop1).MatCentCode, ConfInventoryVij.TagSalePurAcc, .Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)

                        Else
                            .Cells(GrdTag_AccountPost).Value = C_MS.GetSalePurchaseAccFromConfig(ItemRateInfo.MasterCode, ItemRateInfo.UnderGrp, STypes.MasterCode, vchData.GridInfo(loop1).MatCentCode, ConfInventoryVij.TagSalePurAcc, 0, .Cells(GrdTag_CGSTPer).Value, .Cells(GrdTag_SGSTPer).Value, InventryVchtype)

                        End If
                    End If
                End If

                ' For type 11 with pure-inventory material issue and accounting both enabled, the
                ' account chosen above is replaced by the configured stock account. The IGST
                ' percent is passed in every region.
                If txtMatCent.Visible And InventryVchtype = 11 And (ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatIssue And ConfInventoryVij.AccountingPureInventoryVch) Then
                    .Cells(GrdTag_AccountPost).Value = C_MS.GetPureAccMCAccFromConfig(ItemRateInfo.MasterCode, ItemRateInfo.UnderGrp, STypes.MasterCode, vchData.MatCent, ConfInventoryVij.TagStkAccWith, .Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                ElseIf InventryVchtype = 11 And (ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatIssue And ConfInventoryVij.AccountingPureInventoryVch) Then
                    .Cells(GrdTag_AccountPost).Value = C_MS.GetPureAccMCAccFromConfig(ItemRateInfo.MasterCode, ItemRateInfo.UnderGrp, STypes.MasterCode, vchData.GridInfo(loop1).MatCentCode, ConfInventoryVij.TagStkAccWith, .Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                End If

                ' Same override for types 4 and 39 when pure-inventory material receipt and
                ' accounting are enabled.
                If txtMatCent.Visible And (InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39) And (ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatRece And ConfInventoryVij.AccountingPureInventoryVch) Then
                    .Cells(GrdTag_AccountPost).Value = C_MS.GetPureAccMCAccFromConfig(ItemRateInfo.MasterCode, ItemRateInfo.UnderGrp, STypes.MasterCode, vchData.MatCent, ConfInventoryVij.TagStkAccWith, .Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                ElseIf (InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39) And (ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatRece And ConfInventoryVij.AccountingPureInventoryVch) Then
                    .Cells(GrdTag_AccountPost).Value = C_MS.GetPureAccMCAccFromConfig(ItemRateInfo.MasterCode, ItemRateInfo.UnderGrp, STypes.MasterCode, vchData.GridInfo(loop1).MatCentCode, ConfInventoryVij.TagStkAccWith, .Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                End If

                ' Tax accounts are set only for types in this list or the next one. Types 40, 41,
                ' 5 and 31 match this first test, so they take this branch, which is keyed on
                ' SpcSalesAcc. Any other type leaves the tax account cells unchanged.
                If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
                    If Not (ItemRateInfo.SpcSalesAcc) Then
                        sTPo = C_NMS.LoadSaleTypeMaster(vchData.SalePurType, tmpTaxCat.TaxIGST)
                        ' With no item-specific account, the first multitax entry's account is
                        ' used; if that entry is 0, the sale type's own IGST account is used
                        ' instead.
                        .Cells(GrdTag_AccPostTax_IGST).Value = sTPo.stptMultitax(0).IGSTAcc
                        If sTPo.stptMultitax(0).IGSTAcc = 0 Then .Cells(GrdTag_AccPostTax_IGST).Value = sTPo.TaxAccIGST
                    Else
                        sTPo = C_NMS.LoadSaleTypeMaster(vchData.SalePurType, tmpTaxCat.TaxIGST)
                        .Cells(GrdTag_AccPostTax_IGST).Value = sTPo.TaxAccIGST
                    End If


                    If Not (ItemRateInfo.SpcSalesAcc) Then
                        sTPo = C_NMS.LoadSaleTypeMaster(vchData.SalePurType, tmpTaxCat.TaxCGST)
                        .Cells(GrdTag_AccPostTax_CGST).Value = sTPo.stptMultitax(0).CGSTAcc
                        If sTPo.stptMultitax(0).CGSTAcc = 0 Then .Cells(GrdTag_AccPostTax_CGST).Value = sTPo.TaxAccCGST
                    Else
                        sTPo = C_NMS.LoadSaleTypeMaster(vchData.SalePurType, tmpTaxCat.TaxCGST)
                        .Cells(GrdTag_AccPostTax_CGST).Value = sTPo.TaxAccCGST
                    End If

                    ' Cess and additional cess accounts come from the sale type loaded with the
                    ' CGST value, which is the last one loaded at this point.
                    .Cells(GrdTag_CessAccPost).Value = sTPo.TaxAccCess
                    .Cells(GrdTag_ACessAccPost).Value = sTPo.TaxAccAddcess

                    ' Lets pending window messages run between lookups while the grid stays
                    ' disabled.
                    Application.DoEvents()

                    If Not (ItemRateInfo.SpcSalesAcc) Then
                        sTPo = C_NMS.LoadSaleTypeMaster(vchData.SalePurType, tmpTaxCat.TaxSGST)
                        .Cells(GrdTag_AccPostTax_SGST).Value = sTPo.stptMultitax(0).SGSTAcc
                        If sTPo.stptMultitax(0).SGSTAcc = 0 Then .Cells(GrdTag_AccPostTax_SGST).Value = sTPo.TaxAccSGST
                    Else
                        sTPo = C_NMS.LoadSaleTypeMaster(vchData.SalePurType, tmpTaxCat.TaxSGST)
                        .Cells(GrdTag_AccPostTax_SGST).Value = sTPo.TaxAccSGST
                    End If


                    Application.DoEvents()
                ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
                    ' Example: if SpcPurcAcc is False and the first multitax IGST account is 0,
                    ' the cell ends up with sTPo.TaxAccIGST.
                    If Not (ItemRateInfo.SpcPurcAcc) Then
                        sTPo = C_NMS.LoadSaleTypeMaster(vchData.SalePurType, tmpTaxCat.TaxIGST)
                        .Cells(GrdTag_AccPostTax_IGST).Value = sTPo.stptMultitax(0).IGSTAcc
                        If sTPo.stptMultitax(0).IGSTAcc = 0 Then .Cells(GrdTag_AccPostTax_IGST).Value = sTPo.TaxAccIGST
                    Else
                        sTPo = C_NMS.LoadSaleTypeMaster(vchData.SalePurType, tmpTaxCat.TaxIGST)
                        .Cells(GrdTag_AccPostTax_IGST).Value = sTPo.TaxAccIGST
                    End If


                    If Not (ItemRateInfo.SpcPurcAcc) Then
                        sTPo = C_NMS.LoadSaleTypeMaster(vchData.SalePurType, tmpTaxCat.TaxCGST)
                        .Cells(GrdTag_AccPostTax_CGST).Value = sTPo.stptMultitax(0).CGSTAcc
                        If sTPo.stptMultitax(0).CGSTAcc = 0 Then .Cells(GrdTag_AccPostTax_CGST).Value = sTPo.TaxAccCGST
                    Else
                        sTPo = C_NMS.LoadSaleTypeMaster(vchData.SalePurType, tmpTaxCat.TaxCGST)
                        .Cells(GrdTag_AccPostTax_CGST).Value = sTPo.TaxAccCGST
                    End If

                    ' As on the sales side, these take the sale type last loaded, the CGST one.
                    .Cells(GrdTag_CessAccPost).Value = sTPo.TaxAccCess
                    .Cells(GrdTag_ACessAccPost).Value = sTPo.TaxAccAddcess


                    If Not (ItemRateInfo.SpcPurcAcc) Then
                        sTPo = C_NMS.LoadSaleTypeMaster(vchData.SalePurType, tmpTaxCat.TaxSGST)
                        .Cells(GrdTag_AccPostTax_SGST).Value = sTPo.stptMultitax(0).SGSTAcc
                        If sTPo.stptMultitax(0).SGSTAcc = 0 Then .Cells(GrdTag_AccPostTax_SGST).Value = sTPo.TaxAccSGST
                    Else
                        sTPo = C_NMS.LoadSaleTypeMaster(vchData.SalePurType, tmpTaxCat.TaxSGST)
                        .Cells(GrdTag_AccPostTax_SGST).Value = sTPo.TaxAccSGST
                    End If

                    Application.DoEvents()

                End If
                ' Called once per row, after its posting account is final and, for listed types,
                ' after its tax accounts are set.
                UpdateRowSetting(loop1, GrdTag_AccountPost, 0)
            End With
        Next loop1
        Finally
            ' Runs after a normal finish, after the early Exit Sub, and when an exception is
            ' thrown.
            KpGridW1.Enabled = gridWasEnabled
        End Try
    End Sub

End Class
