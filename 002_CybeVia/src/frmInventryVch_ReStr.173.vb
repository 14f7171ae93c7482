' Fills in the tax-rate, tax-account and posting-account cells of the item grid's current row
' after an item is placed on an inventory voucher. LoadNewItem_Grid_E first records the item's
' original tax category rates. For two lists of voucher types it then looks up the IGST, CGST,
' SGST and cess posting accounts from the sale type master, keyed on vchData.SalePurType and each
' rate. Next it writes the GST rate cells from STypes or TaxCat, zeroes the tax amount cells, and
' chooses the row's posting account by a fixed priority. It reads form state (TaxCat, Itm, STypes,
' vchData, InventryVchtype) that must already describe the current item and voucher, and it also
' sets the tmp posting-code fields and the Enter key flags.
Imports GALRAZO.VchGlobal
Imports GALRAZO.Bll
Imports GALRAZO.BllExtra
Imports GALRAZO.BllInventory
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every write goes to the row at KpGridW1.Grid.CurrentRow.Index, so the grid must have a
    ''' current row when this runs. A voucher type in neither list gets only the original-category
    ''' cells and the two adjustment cells.
    ''' </summary>
    Private Sub LoadNewItem_Grid_E()
        ' SaleTypeMst is reloaded for each tax head, so it holds whichever master was loaded last. The
        ' cess account cells depend on that: they take the master loaded with the CGST rate.
        Dim SaleTypeMst As GALRAZO.NewMasterService.udtMasterSaleType

        '06072015-New Code For Multi Taxation
        If (TaxCat.BasisAmt <= 1000 And TaxCat.TaxChange = True) Then
            ' Basis rates are used only when TaxChange is True and BasisAmt is at most 1000. For
            ' example, BasisAmt 1000 with TaxChange True stores BasisIGST/BasisCGST/BasisSGST,
            ' while BasisAmt 1000.5, or any amount with TaxChange False, stores
            ' TaxIGST/TaxCGST/TaxSGST instead.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.BasisIGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.BasisCGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.BasisSGST
        Else
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.TaxIGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.TaxCGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.TaxSGST
        End If


        ' This first list of voucher types drives its account choices from the item's sales flags
        ' (SpcSalesAcc, SalesAccountName). The same list is tested again below before the rate
        ' cells are written, so both tests pick the branch for the same voucher types.
        If InventryVchtype = 9 Or InventryVchtype = 29 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then

            ' With no item-specific sales account, the master's first multitax entry supplies the
            ' IGST account. When that entry is 0, the master-level TaxAccIGST is used instead.
            If Itm.SpcSalesAcc = False Then
                ' The rate passes through CLng, which rounds to the nearest whole number with
                ' halves going to even. A rate of 18 looks up master 18, 2.5 looks up 2, and 0.25
                ' looks up 0. stptMultitax must hold at least one element, because index 0 is read
                ' directly.
                SaleTypeMst = GlobalConstant.C_NMS.LoadSaleTypeMaster(vchData.SalePurType, CLng(TaxCat.TaxIGST))
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_IGST).Value = SaleTypeMst.stptMultitax(0).IGSTAcc
                If SaleTypeMst.stptMultitax(0).IGSTAcc = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_IGST).Value = SaleTypeMst.TaxAccIGST



            Else
                ' With an item-specific sales account the multitax entry is not consulted, and
                ' TaxAccIGST from the master loaded for the IGST rate is written directly.
                SaleTypeMst = GlobalConstant.C_NMS.LoadSaleTypeMaster(vchData.SalePurType, CLng(TaxCat.TaxIGST))
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_IGST).Value = SaleTypeMst.TaxAccIGST
            End If
            If Itm.SpcSalesAcc = False Then
                ' The CGST account follows the same pattern as IGST: the multitax entry first,
                ' then the master's TaxAccCGST when the entry is 0. Here the master is loaded with
                ' the CGST rate, so a CGST of 9 loads master 9.
                SaleTypeMst = GlobalConstant.C_NMS.LoadSaleTypeMaster(vchData.SalePurType, CLng(TaxCat.TaxCGST))
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_CGST).Value = SaleTypeMst.stptMultitax(0).CGSTAcc
                If SaleTypeMst.stptMultitax(0).CGSTAcc = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_CGST).Value = SaleTypeMst.TaxAccCGST
            Else
                ' Whichever flag branch runs, SaleTypeMst ends this step as the master loaded for
                ' the CGST rate, and the cess cells below depend on that.
                SaleTypeMst = GlobalConstant.C_NMS.LoadSaleTypeMaster(vchData.SalePurType, CLng(TaxCat.TaxCGST))
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_CGST).Value = SaleTypeMst.TaxAccCGST

            End If


            ' These cess accounts come from the master loaded with the CGST rate, because SaleTypeMst is
            ' not reloaded until the SGST step below. Moving this pair after the SGST load would
            ' read them from the SGST-rate master instead.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessAccPost).Value = SaleTypeMst.TaxAccCess
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ACessAccPost).Value = SaleTypeMst.TaxAccAddcess
            If Itm.SpcSalesAcc = False Then
                ' The SGST step reloads the master with the SGST rate and again falls back from
                ' the multitax SGSTAcc to TaxAccSGST when the entry is 0.
                SaleTypeMst = GlobalConstant.C_NMS.LoadSaleTypeMaster(vchData.SalePurType, CLng(TaxCat.TaxSGST))
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_SGST).Value = SaleTypeMst.stptMultitax(0).SGSTAcc
                If SaleTypeMst.stptMultitax(0).SGSTAcc = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_SGST).Value = SaleTypeMst.TaxAccSGST
            Else
                SaleTypeMst = GlobalConstant.C_NMS.LoadSaleTypeMaster(vchData.SalePurType, CLng(TaxCat.TaxSGST))
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_SGST).Value = SaleTypeMst.TaxAccSGST
            End If


        ElseIf InventryVchtype = 2 Or InventryVchtype = 28 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            ' This second list of voucher types uses the item's purchase flags (SpcPurcAcc,
            ' PurAccountName) but otherwise performs the same three master lookups and fallbacks
            ' as the first list.
            If Itm.SpcPurcAcc = False Then
                ' With no item-specific purchase account, the first multitax entry's IGST account
                ' is used, falling back to TaxAccIGST when that entry is 0. The CLng rounding
                ' described above applies to every rate key here too.
                SaleTypeMst = GlobalConstant.C_NMS.LoadSaleTypeMaster(vchData.SalePurType, CLng(TaxCat.TaxIGST))
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_IGST).Value = SaleTypeMst.stptMultitax(0).IGSTAcc
                If SaleTypeMst.stptMultitax(0).IGSTAcc = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_IGST).Value = SaleTypeMst.TaxAccIGST

            Else
                SaleTypeMst = GlobalConstant.C_NMS.LoadSaleTypeMaster(vchData.SalePurType, CLng(TaxCat.TaxIGST))
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_IGST).Value = SaleTypeMst.TaxAccIGST
            End If
            If Itm.SpcPurcAcc = False Then
                ' The CGST account comes from the master loaded with the CGST rate, and that load
                ' leaves SaleTypeMst in place for the cess pair that follows.
                SaleTypeMst = GlobalConstant.C_NMS.LoadSaleTypeMaster(vchData.SalePurType, CLng(TaxCat.TaxCGST))
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_CGST).Value = SaleTypeMst.stptMultitax(0).CGSTAcc
                If SaleTypeMst.stptMultitax(0).CGSTAcc = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_CGST).Value = SaleTypeMst.TaxAccCGST
            Else
                SaleTypeMst = GlobalConstant.C_NMS.LoadSaleTypeMaster(vchData.SalePurType, CLng(TaxCat.TaxCGST))
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_CGST).Value = SaleTypeMst.TaxAccCGST
            End If
            ' As in the first list, both cess accounts are read from the master loaded with the
            ' CGST rate, because SaleTypeMst is only reloaded in the SGST step after them.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessAccPost).Value = SaleTypeMst.TaxAccCess
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ACessAccPost).Value = SaleTypeMst.TaxAccAddcess
            If Itm.SpcPurcAcc = False Then
                ' The SGST account comes from the master loaded with the SGST rate, with a
                ' fallback to TaxAccSGST when the multitax entry is 0.
                SaleTypeMst = GlobalConstant.C_NMS.LoadSaleTypeMaster(vchData.SalePurType, CLng(TaxCat.TaxSGST))
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_SGST).Value = SaleTypeMst.stptMultitax(0).SGSTAcc
                If SaleTypeMst.stptMultitax(0).SGSTAcc = 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_SGST).Value = SaleTypeMst.TaxAccSGST
            Else
                SaleTypeMst = GlobalConstant.C_NMS.LoadSaleTypeMaster(vchData.SalePurType, CLng(TaxCat.TaxSGST))
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccPostTax_SGST).Value = SaleTypeMst.TaxAccSGST
            End If
        End If


        ' Both adjustment cells are reset to the text "0.00" for every voucher type, including
        ' types in neither list, before any rate or account is chosen.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemAfterBSundryAdjustment).Value = "0.00"
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItemCostPriceBSundryAdjustment).Value = "0.00"
        If InventryVchtype = 9 Or InventryVchtype = 29 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            ' A Region of 1 sends the rate cells and the account lookup down the IGST path. Any
            ' other Region uses the CGST/SGST pair.
            If STypes.Region = 1 Then
                ' When STypes.TaxType is 0 or 3 and TypeTrans is 1, all three rates are copied
                ' from STypes instead of TaxCat, so IGST, CGST and SGST can all be non-zero on the
                ' row.
                If (STypes.TaxType = 0 Or STypes.TaxType = 3) And STypes.TypeTrans = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = STypes.IGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = STypes.CGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = STypes.SGST
                    ' The amount cells are only zeroed here, never computed. This means no amount
                    ' left on this row by an earlier item survives the item change.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = 0
                Else
                    If STypes.Region = 1 Then
                        ' Under Region 1 only IGST carries the TaxCat rate. For example, TaxIGST
                        ' 18 gives rate cells of 18, 0 and 0.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = TaxCat.TaxIGST
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = 0
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = 0
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = 0
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = TaxCat.TaxCGST
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = TaxCat.TaxSGST
                    End If
                    ' The cess rate cells are written only in this branch, and only when both the
                    ' tax category's flag and the global GST configuration flag are on. In all
                    ' other branches they keep whatever value they already held.
                    If TaxCat.EnableCess And GlobalConstant.ConfGSTVij.EnableCess Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessIGSTPer).Value = TaxCat.SpecifyCessRate
                    If TaxCat.EnableACess And GlobalConstant.ConfGSTVij.EnableAddCess Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ACessIGSTPer).Value = TaxCat.SpecifyACessRate
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = 0
                End If
                ' The posting account is chosen by priority, and the first match wins: the item's
                ' own sales account name, then the SpcSalesAccYesNo path, then the typed
                ' sales-account box when it is visible, then the configured lookup.
                If Itm.SpcSalesAcc Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = Itm.SalesAccountName
                ElseIf Itm.SpcSalesAccYesNo And Not Itm.SpcSalesAcc Then
                    '+++++++++++++++ENTER KEY DLL PROCESS START
                    EnterkeyForDllProcess = False
                    ' MasterName2Code is called with the cell's current text and 2, and its result
                    ' is kept in both tmpItemPostAccCode and tmpPostAcc_Code.
                    ' EnterkeyForDllProcess is held False while the cell is reassigned its own
                    ' value and set True afterwards, so anything that reads the flag during that
                    ' write sees False.
                    EnterKey_NotValid = False
                    tmpItemPostAccCode = MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value, 2)
                    tmpPostAcc_Code = tmpItemPostAccCode
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value
                    tmpPostAcc_Code = tmpItemPostAccCode
                    EnterkeyForDllProcess = True
                    '+++++++++++++++ENTER KEY DLL PROCESS END
                ElseIf txtSalesAccount.Visible Then
                    ' The account name is taken as typed in txtSalesAccount's inner text box, with
                    ' no code lookup at this point.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = txtSalesAccount.TextBox1.Text
                ElseIf txtMatCent.Visible Then

                    If STypes.Region = 1 Then
                        ' The lookup reads the rate cells written just above, so those cells must
                        ' be filled before this call. With Region 1 it passes the IGST rate and
                        ' zeros, e.g. 12, 0, 0. It uses the voucher-level vchData.MatCent because
                        ' the material-centre box is visible. A cell holding Nothing converts to
                        ' 0, but non-numeric text makes CType throw.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.MatCent, GlobalConstant.ConfInventoryVij.TagSalePurAcc, CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value, Double), 0, 0, InventryVchtype)
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.MatCent, GlobalConstant.ConfInventoryVij.TagSalePurAcc, 0, CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value, Double), CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value, Double), InventryVchtype)
                    End If
                Else
                    If STypes.Region = 1 Then
                        ' When no voucher-level material-centre box is shown, each row's own
                        ' material centre comes from vchData.GridInfo at the current row index, so
                        ' GridInfo needs an entry at that index.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, GlobalConstant.ConfInventoryVij.TagSalePurAcc, CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value, Double), 0, 0, InventryVchtype)
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, GlobalConstant.ConfInventoryVij.TagSalePurAcc, 0, CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value, Double), CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value, Double), InventryVchtype)
                    End If
                End If
            Else
                ' Outside Region 1, the STypes case copies all three STypes rates exactly as
                ' above. Otherwise IGST is 0 and CGST/SGST come from TaxCat; for example, TaxCGST
                ' 9 and TaxSGST 9 give 0, 9, 9. The cess rate cells are not written in this
                ' branch.
                If (STypes.TaxType = 0 Or STypes.TaxType = 3) And STypes.TypeTrans = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = STypes.IGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = STypes.CGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = STypes.SGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = 0
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = TaxCat.TaxCGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = TaxCat.TaxSGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = 0
                End If
                ' The same account priority applies here: the item-specific sales account name
                ' first, then the YesNo path, then the typed box, then the configured lookup.
                If Itm.SpcSalesAcc Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = Itm.SalesAccountName
                ElseIf Itm.SpcSalesAccYesNo And Not Itm.SpcSalesAcc Then
                    '+++++++++++++++ENTER KEY DLL PROCESS START
                    EnterkeyForDllProcess = False
                    ' This repeats the flag pattern used for Region 1. The code is stored in both
                    ' tmp fields and stored again after the cell write, with EnterkeyForDllProcess
                    ' False only across that write.
                    EnterKey_NotValid = False
                    tmpItemPostAccCode = MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value, 2)
                    tmpPostAcc_Code = tmpItemPostAccCode
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value
                    tmpPostAcc_Code = tmpItemPostAccCode
                    EnterkeyForDllProcess = True
                    '+++++++++++++++ENTER KEY DLL PROCESS END
                ElseIf txtSalesAccount.Visible Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = txtSalesAccount.TextBox1.Text
                ElseIf txtSalesAccount.Visible Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = txtSalesAccount.TextBox1.Text
                ElseIf txtMatCent.Visible Then

                    If STypes.Region = 1 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.MatCent, GlobalConstant.ConfInventoryVij.TagSalePurAcc, CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value, Double), 0, 0, InventryVchtype)
                    Else
                        ' Outside Region 1 the lookup receives IGST 0 with the CGST and SGST
                        ' cells, e.g. 0, 6, 6, together with the voucher-level material centre.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.MatCent, GlobalConstant.ConfInventoryVij.TagSalePurAcc, 0, CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value, Double), CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value, Double), InventryVchtype)
                    End If
                Else
                    If STypes.Region = 1 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, GlobalConstant.ConfInventoryVij.TagSalePurAcc, CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value, Double), 0, 0, InventryVchtype)
                    Else
                        ' This call uses the same CGST/SGST arguments as above but takes the
                        ' per-row material centre from GridInfo at the current row index.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, GlobalConstant.ConfInventoryVij.TagSalePurAcc, 0, CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value, Double), CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value, Double), InventryVchtype)
                    End If
                End If
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 28 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then

            ' For the second list of voucher types the rate cells are filled by the same rules as
            ' the first list, but the account choice uses the purchase flags and PurAccountName.
            If STypes.Region = 1 Then
                If (STypes.TaxType = 0 Or STypes.TaxType = 3) And STypes.TypeTrans = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = STypes.IGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = STypes.CGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = STypes.SGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = 0
                ElseIf STypes.Region = 1 Then
                    ' Under Region 1 without the STypes case, only IGST takes the TaxCat rate,
                    ' CGST and SGST are set to 0, and all three amount cells are zeroed.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = TaxCat.TaxIGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = 0
                Else
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = TaxCat.TaxCGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = TaxCat.TaxSGST

                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = 0
                End If
                ' The item's own purchase account name wins. Otherwise the same later steps apply,
                ' including the txtSalesAccount box that this list also reads.
                If Itm.SpcPurcAcc Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = Itm.PurAccountName
                ElseIf Itm.SpcPurcAccYesNo And Not Itm.SpcPurcAcc Then
                    '+++++++++++++++ENTER KEY DLL PROCESS START
                    EnterkeyForDllProcess = False
                    ' The same flag pattern applies: EnterkeyForDllProcess stays False only while
                    ' the account cell is reassigned, and both tmp fields hold the MasterName2Code
                    ' result.
                    EnterKey_NotValid = False
                    tmpItemPostAccCode = MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value, 2)
                    tmpPostAcc_Code = tmpItemPostAccCode
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value
                    tmpPostAcc_Code = tmpItemPostAccCode
                    EnterkeyForDllProcess = True
                    '+++++++++++++++ENTER KEY DLL PROCESS END
                ElseIf txtSalesAccount.Visible Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = txtSalesAccount.TextBox1.Text
                ElseIf txtMatCent.Visible Then

                    If STypes.Region = 1 Then
                        ' This call uses the same IGST-only argument pattern, read from the rate
                        ' cells just set, and takes the voucher-level material centre.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.MatCent, GlobalConstant.ConfInventoryVij.TagSalePurAcc, CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value, Double), 0, 0, InventryVchtype)
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.MatCent, GlobalConstant.ConfInventoryVij.TagSalePurAcc, 0, CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value, Double), CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value, Double), InventryVchtype)
                    End If
                Else
                    If STypes.Region = 1 Then
                        ' The per-row material centre comes from GridInfo at the current row
                        ' index, and the IGST rate is read back from the row's own cell.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, GlobalConstant.ConfInventoryVij.TagSalePurAcc, CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value, Double), 0, 0, InventryVchtype)
                    Else
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, GlobalConstant.ConfInventoryVij.TagSalePurAcc, 0, CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value, Double), CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value, Double), InventryVchtype)
                    End If
                End If
            Else
                ' Outside Region 1 the STypes case again copies all three STypes rates and zeroes
                ' the amounts, leaving the cess rate cells untouched.
                If (STypes.TaxType = 0 Or STypes.TaxType = 3) And STypes.TypeTrans = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = STypes.IGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = STypes.CGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = STypes.SGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = 0
                Else
                    ' IGST is 0 here, and CGST/SGST come from TaxCat; a split of 2.5 and 2.5 is
                    ' stored as written, since no CLng is applied to the rate cells.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = TaxCat.TaxCGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = TaxCat.TaxSGST
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTAmt).Value = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTAmt).Value = 0
                End If
                ' This keeps the same priority order as the Region 1 branch, beginning with the
                ' item's purchase account name.
                If Itm.SpcPurcAcc Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = Itm.PurAccountName
                ElseIf Itm.SpcPurcAccYesNo And Not Itm.SpcPurcAcc Then
                    '+++++++++++++++ENTER KEY DLL PROCESS START
                    EnterkeyForDllProcess = False
                    ' The code looked up by MasterName2Code is stored in both tmp fields before
                    ' and after the account cell is reassigned, with the Enter key flag False only
                    ' across that write.
                    EnterKey_NotValid = False
                    tmpItemPostAccCode = MasterName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value, 2)
                    tmpPostAcc_Code = tmpItemPostAccCode
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value
                    tmpPostAcc_Code = tmpItemPostAccCode
                    EnterkeyForDllProcess = True
                    '+++++++++++++++ENTER KEY DLL PROCESS END
                ElseIf txtSalesAccount.Visible Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = txtSalesAccount.TextBox1.Text
                ElseIf txtSalesAccount.Visible Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = txtSalesAccount.TextBox1.Text
                ElseIf txtMatCent.Visible Then

                    If STypes.Region = 1 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.MatCent, GlobalConstant.ConfInventoryVij.TagSalePurAcc, CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value, Double), 0, 0, InventryVchtype)
                    Else
                        ' The lookup passes IGST 0 and the CGST/SGST cell values, converted with
                        ' CType, together with the voucher-level material centre.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.MatCent, GlobalConstant.ConfInventoryVij.TagSalePurAcc, 0, CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value, Double), CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value, Double), InventryVchtype)
                    End If
                Else
                    If STypes.Region = 1 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, GlobalConstant.ConfInventoryVij.TagSalePurAcc, CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value, Double), 0, 0, InventryVchtype)
                    Else
                        ' This is the last fallback: the per-row material centre from GridInfo and
                        ' the CGST/SGST cell rates, with IGST passed as 0.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(Itm.MasterCode, Itm.UnderGrp, STypes.MasterCode, vchData.GridInfo(KpGridW1.Grid.CurrentRow.Index).MatCentCode, GlobalConstant.ConfInventoryVij.TagSalePurAcc, 0, CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value, Double), CType(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value, Double), InventryVchtype)
                    End If
                End If
            End If
        End If
    End Sub

End Class
