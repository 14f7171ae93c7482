' Fills in the posting accounts for each item row of an inventory voucher. Row by row, in grid
' order, it reloads the item master and its tax category and chooses the account the line posts
' to. It then fills the IGST, CGST, SGST, cess and additional cess tax accounts from the voucher's
' sale/purchase type. The choice depends on the item's special-account flags, which header
' controls are visible, STypes.Region, InventryVchtype and the pure-inventory settings in
' ConfInventoryVij. Results go straight into KpGridW1 cells before UpdateRowSetting runs for the
' row, and Me.TaxCat and tmpPostAcc_Code are form state overwritten on every pass.
Imports GALRAZO
Imports NewGlobalConstant


Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "Varibales"

#End Region

#Region "Grid Define GRID COLUMN"
#End Region

    ''' <summary>
    ''' Recomputes posting and tax accounts for every filled grid row, so it is meant to run after
    ''' item rows and the voucher's sale/purchase type, date and material centre are already set.
    ''' </summary>
    Private Sub cvsetSTPT()
        Dim tmpStPt As NewMasterService.udtMasterSaleType
        Dim I As Integer

        For I = 0 To KpGridW1.Grid.RowCount - 1
            ' The first row whose item name is Nothing or empty ends the whole method, so any
            ' later rows are never processed and UpdateRowSetting is not called for that blank
            ' row.
            If Len(KpGridW1.Grid.Rows(I).Cells(GrdTag_ItmName).Value) = 0 Then Exit Sub

            ' vchData.GridInfo is indexed by the same row number as the grid, so the two must stay
            ' in step; the item is looked up by both its stored code and the displayed name.
            Dim tmpItemCode As Long = vchData.GridInfo(I).ItemCode
            Dim TmpCell As DataGridViewCell = KpGridW1.Grid.Rows(I).Cells(GrdTag_ItmName)
            Dim p_Item As NewMasterService.udtMasterItem = NewMasterService.LoadItemInfo_Vch(tmpItemCode, TmpCell.Value)
            With p_Item
                ' TaxCat is loaded for the voucher date and kept on the form; after the loop it
                ' holds the last processed row's category, which the tax-account lookups below
                ' rely on.
                Me.TaxCat = GlobalConstant.C_MConfig.LoadTaxCategory(.TaxCategory, Me.vchData.VchDate)
                Application.DoEvents()
                ' An item with its own sales account posts there directly; this account choice
                ' reads only the sales flags, even for purchase-type vouchers.
                If .SpcSalesAcc = True Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_AccountPost).Value = .SalesAccountName
                ' When the item allows a special account but has none fixed, the account already
                ' typed in the cell is kept and its code is resolved through MasterName2Code with
                ' type 2.
                ElseIf .SpcSalesAccYesNo = True And .SpcSalesAcc = False Then


                    EnterkeyForDllProcess = False
                    EnterKey_NotValid = False
                    ' Both the shared tmpItemPostAccCode and the form's tmpPostAcc_Code receive
                    ' the resolved code, with the Enter-key flags cleared for the duration.
                    tmpItemPostAccCode = Module_Variables.MasterName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_AccountPost).Value, 2)
                    Me.tmpPostAcc_Code = tmpItemPostAccCode
                    ' The cell value is written back to itself while EnterkeyForDllProcess is
                    ' False, and the flag is only set True again afterwards.
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_AccountPost).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_AccountPost).Value

                    Me.tmpPostAcc_Code = tmpItemPostAccCode
                    EnterkeyForDllProcess = True
                Else
                    ' A visible header sales-account box overrides any configured account for
                    ' every row.
                    If txtSalesAccount.Visible Then
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_AccountPost).Value = Me.txtSalesAccount.TextBox1.Text
                    ElseIf txtMatCent.Visible Then
                        ' With a header material centre, Region 1 passes the row's IGST percent
                        ' and zeros for CGST/SGST; any other region passes zero IGST and the row's
                        ' CGST and SGST percents.
                        If STypes.Region = 1 Then _
                            KpGridW1.Grid.Rows(I).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(.MasterCode, .UnderGrp, STypes.MasterCode, Me.vchData.MatCent, ConfInventoryVij.TagSalePurAcc, KpGridW1.Grid.Rows(I).Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype) Else _
                            KpGridW1.Grid.Rows(I).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(.MasterCode, .UnderGrp, STypes.MasterCode, Me.vchData.MatCent, ConfInventoryVij.TagSalePurAcc, 0, KpGridW1.Grid.Rows(I).Cells(GrdTag_CGSTPer).Value, KpGridW1.Grid.Rows(I).Cells(GrdTag_SGSTPer).Value, InventryVchtype)
                    Else
                        ' Without header account or material-centre boxes, each row's own
                        ' MatCentCode from GridInfo is used instead of the voucher-level MatCent.
                        If STypes.Region = 1 Then _
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(.MasterCode, .UnderGrp, STypes.MasterCode, Me.vchData.GridInfo(I).MatCentCode, ConfInventoryVij.TagSalePurAcc, KpGridW1.Grid.Rows(I).Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype) Else _
                            KpGridW1.Grid.Rows(I).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetSalePurchaseAccFromConfig(.MasterCode, .UnderGrp, STypes.MasterCode, Me.vchData.GridInfo(I).MatCentCode, ConfInventoryVij.TagSalePurAcc, 0, KpGridW1.Grid.Rows(I).Cells(GrdTag_CGSTPer).Value, KpGridW1.Grid.Rows(I).Cells(GrdTag_SGSTPer).Value, InventryVchtype)
                    End If
                End If

                ' For type 11 with pure-inventory issue accounting enabled, this replaces whatever
                ' account was chosen above with the stock account, using the header or row
                ' material centre as in the earlier branch and always passing the IGST percent.
                If Me.txtMatCent.Visible = True And InventryVchtype = 11 And (ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatIssue = True And ConfInventoryVij.AccountingPureInventoryVch = True) Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetPureAccMCAccFromConfig(.MasterCode, .UnderGrp, STypes.MasterCode, Me.vchData.MatCent, ConfInventoryVij.TagStkAccWith, KpGridW1.Grid.Rows(I).Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                ElseIf InventryVchtype = 11 And (ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatIssue = True And ConfInventoryVij.AccountingPureInventoryVch = True) Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetPureAccMCAccFromConfig(.MasterCode, .UnderGrp, STypes.MasterCode, Me.vchData.GridInfo(I).MatCentCode, ConfInventoryVij.TagStkAccWith, KpGridW1.Grid.Rows(I).Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                End If

                ' Same override for types 4 and 39 when pure-inventory receipt accounting is
                ' enabled.
                If Me.txtMatCent.Visible = True And (InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39) And (ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatRece = True And ConfInventoryVij.AccountingPureInventoryVch = True) Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetPureAccMCAccFromConfig(.MasterCode, .UnderGrp, STypes.MasterCode, Me.vchData.MatCent, ConfInventoryVij.TagStkAccWith, KpGridW1.Grid.Rows(I).Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                ElseIf (InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39) And (ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatRece = True And ConfInventoryVij.AccountingPureInventoryVch = True) Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_AccountPost).Value = GlobalConstant.C_MS.GetPureAccMCAccFromConfig(.MasterCode, .UnderGrp, STypes.MasterCode, Me.vchData.GridInfo(I).MatCentCode, ConfInventoryVij.TagStkAccWith, KpGridW1.Grid.Rows(I).Cells(GrdTag_IGSTPer).Value, 0, 0, InventryVchtype)
                End If


                ' Types 40, 41, 5 and 31 also appear in the ElseIf list below, but this branch is
                ' tested first, so they always take these sales-flag rules.
                If Me.InventryVchtype = 9 Or Me.InventryVchtype = 11 Or Me.InventryVchtype = 12 Or Me.InventryVchtype = 40 Or Me.InventryVchtype = 41 Or Me.InventryVchtype = 5 Or Me.InventryVchtype = 31 Or Me.InventryVchtype = 26 Or Me.InventryVchtype = 3 Then
                    If Not .SpcSalesAcc Then
                        ' Without a special sales account, the first multitax entry's IGST account
                        ' is used; if it is 0 the sale type's plain TaxAccIGST fills the cell
                        ' instead.
                        tmpStPt = GlobalConstant.C_NMS.LoadSaleTypeMaster(Me.vchData.SalePurType, Me.TaxCat.TaxIGST)
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_IGST).Value = tmpStPt.stptMultitax(0).IGSTAcc
                        If tmpStPt.stptMultitax(0).IGSTAcc = 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_IGST).Value = tmpStPt.TaxAccIGST
                    Else
                        ' With a special sales account, the multitax entry is skipped and
                        ' TaxAccIGST is used directly.
                        tmpStPt = GlobalConstant.C_NMS.LoadSaleTypeMaster(Me.vchData.SalePurType, Me.TaxCat.TaxIGST)
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_IGST).Value = tmpStPt.TaxAccIGST
                    End If
                    If Not .SpcSalesAcc Then
                        tmpStPt = GlobalConstant.C_NMS.LoadSaleTypeMaster(Me.vchData.SalePurType, Me.TaxCat.TaxCGST)
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_CGST).Value = tmpStPt.stptMultitax(0).CGSTAcc
                        If tmpStPt.stptMultitax(0).CGSTAcc = 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_CGST).Value = tmpStPt.TaxAccCGST
                    Else
                        tmpStPt = GlobalConstant.C_NMS.LoadSaleTypeMaster(Me.vchData.SalePurType, Me.TaxCat.TaxCGST)
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_CGST).Value = tmpStPt.TaxAccCGST
                    End If

                    ' tmpStPt here is the master loaded with the CGST rate, so cess and additional
                    ' cess accounts come from that lookup rather than the IGST or SGST one.
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_CessAccPost).Value = tmpStPt.TaxAccCess
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ACessAccPost).Value = tmpStPt.TaxAccAddcess

                    ' DoEvents lets pending UI messages run between lookups, so event handlers may
                    ' fire while the row is half filled.
                    Application.DoEvents()

                    If Not .SpcSalesAcc Then
                        tmpStPt = GlobalConstant.C_NMS.LoadSaleTypeMaster(Me.vchData.SalePurType, Me.TaxCat.TaxSGST)
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_SGST).Value = tmpStPt.stptMultitax(0).SGSTAcc
                        If tmpStPt.stptMultitax(0).SGSTAcc = 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_SGST).Value = tmpStPt.TaxAccSGST
                    Else
                        tmpStPt = GlobalConstant.C_NMS.LoadSaleTypeMaster(Me.vchData.SalePurType, Me.TaxCat.TaxSGST)
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_SGST).Value = tmpStPt.TaxAccSGST
                    End If

                    Application.DoEvents()

                ElseIf Me.InventryVchtype = 2 Or Me.InventryVchtype = 32 Or Me.InventryVchtype = 8 Or Me.InventryVchtype = 6 Or Me.InventryVchtype = 40 Or Me.InventryVchtype = 41 Or Me.InventryVchtype = 5 Or Me.InventryVchtype = 31 Or Me.InventryVchtype = 4 Or Me.InventryVchtype = 39 Or Me.InventryVchtype = 39 Or Me.InventryVchtype = 13 Or Me.InventryVchtype = 27 Or Me.InventryVchtype = 10 Then

                    ' The purchase-side list mirrors the sales branch but checks SpcPurcAcc, with
                    ' the same multitax-then-fallback rule: a 0 IGSTAcc falls back to TaxAccIGST.
                    If Not .SpcPurcAcc Then
                        tmpStPt = GlobalConstant.C_NMS.LoadSaleTypeMaster(Me.vchData.SalePurType, Me.TaxCat.TaxIGST)
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_IGST).Value = tmpStPt.stptMultitax(0).IGSTAcc
                        If tmpStPt.stptMultitax(0).IGSTAcc = 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_IGST).Value = tmpStPt.TaxAccIGST
                    Else
                        tmpStPt = GlobalConstant.C_NMS.LoadSaleTypeMaster(Me.vchData.SalePurType, Me.TaxCat.TaxIGST)
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_IGST).Value = tmpStPt.TaxAccIGST
                    End If

                    If Not .SpcPurcAcc Then
                        tmpStPt = GlobalConstant.C_NMS.LoadSaleTypeMaster(Me.vchData.SalePurType, Me.TaxCat.TaxCGST)
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_CGST).Value = tmpStPt.stptMultitax(0).CGSTAcc
                        If tmpStPt.stptMultitax(0).CGSTAcc = 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_CGST).Value = tmpStPt.TaxAccCGST
                    Else
                        tmpStPt = GlobalConstant.C_NMS.LoadSaleTypeMaster(Me.vchData.SalePurType, Me.TaxCat.TaxCGST)
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_CGST).Value = tmpStPt.TaxAccCGST
                    End If

                    ' As in the sales branch, these cess accounts come from the CGST-rate lookup
                    ' just above.
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_CessAccPost).Value = tmpStPt.TaxAccCess
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ACessAccPost).Value = tmpStPt.TaxAccAddcess


                    ' The SGST account is resolved last, so tmpStPt ends the row holding the
                    ' SGST-rate master.
                    If Not .SpcPurcAcc Then
                        tmpStPt = GlobalConstant.C_NMS.LoadSaleTypeMaster(Me.vchData.SalePurType, Me.TaxCat.TaxSGST)
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_SGST).Value = tmpStPt.stptMultitax(0).SGSTAcc
                        If tmpStPt.stptMultitax(0).SGSTAcc = 0 Then KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_SGST).Value = tmpStPt.TaxAccSGST
                    Else
                        tmpStPt = GlobalConstant.C_NMS.LoadSaleTypeMaster(Me.vchData.SalePurType, Me.TaxCat.TaxSGST)
                        KpGridW1.Grid.Rows(I).Cells(GrdTag_AccPostTax_SGST).Value = tmpStPt.TaxAccSGST
                    End If

                    Application.DoEvents()

                End If

            End With
            ' Runs once for each processed row, after all account cells are set, and is passed
            ' GrdTag_AccountPost as the column and 0.
            Call UpdateRowSetting(I, GrdTag_AccountPost, 0)
        Next
    End Sub


End Class
