' Handles a new per-unit net price entered for a row of the consumed-items grid, keeping three
' copies of that row in step: the grid cells, the in-memory row in vchData.GridInfoConsumed and
' the matching tran2 record. The price is formatted into the grid and stored in vchData, then used
' to choose GST rates from the item's tax category by comparing the price with the category's
' basis amount. A series of tran2 UPDATEs follows, each keyed by FormID and SrNo = grid row index
' + 1000. Later statements read columns written by earlier ones, so quantities and rates go first,
' then pre-tax amount and net prices, tax amounts, net amount and the multi-currency copies. Only
' after all writes does control pass to the form's reload, GST and totals routines.
Imports GALRAZO.TaxCategory_Aced
Imports GALRAZO.NewMasterService
Imports GALRAZO.InventoryMasterService
Imports ThoughtWorks.QRCode.Codec

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "Voucher.cvset.End"

    ''' <summary>
    ''' Applies tmpNumberValue as the net price of consumed row GridRowIndex, written into column
    ''' GridColIndex. None of the ByRef arguments is reassigned here. When UpdateEditable is True
    ''' the call returns at once and leaves the grid, vchData and tran2 unchanged.
    ''' </summary>
    Private Sub Update_NetPriceAllUnit_Consumed(ByRef GridRowIndex As Int32, ByRef GridColIndex As Int32, ByRef UpdateEditable As Boolean, ByRef tmpNumberValue As Double)
        If UpdateEditable = True Then Exit Sub
        ' Makes the target cell current so the next lines can reach it through CurrentCell. The
        ' tax-rate comparisons below read the price back from this same cell.
        KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GridColIndex)
        KpGridConsumed.Grid.CurrentCell.Value = KPQuantityFormat(tmpNumberValue, ConfInventoryVij.QtyDecimal)
        ' Stores the value parsed back from the formatted cell rather than tmpNumberValue. vchData
        ' therefore holds whatever KPQuantityFormat left in the cell, and the SQL below writes
        ' that same number.
        vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit = CDbl(KpGridConsumed.Grid.CurrentCell.Value)
        ' The item code and the displayed item name used for the tax lookup are read from row
        ' tmpR1.
        Dim tmpItm As Long = vchData.GridInfoConsumed(tmpR1).ItemCode
        Dim vcell1 As DataGridViewCell
        vcell1 = KpGridConsumed.Grid.Rows(tmpR1).Cells(GrdTag_ItmName)
        Dim tmpName As String = vcell1.Value
        ' Of the returned item info, only TaxCategory is used further down.
        Dim TaxItemInfo = LoadItemInfo_Vch(tmpItm, tmpName, True, 0, 9, Date.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)

        vcell1.Value = tmpName
        ' The category is looked up for the voucher date held in vchData.VchDate.
        TaxCat = C_MConfig.LoadTaxCategory(TaxItemInfo.TaxCategory, vchData.VchDate)
        ' Rate choice when TaxType is nonzero and TaxChange is set. Example with BasisAmt 1000 and
        ' ApplicableAboveOn: a price of 1200 or exactly 1000 takes the Basis rates here, while 800
        ' falls to the third branch and takes the Tax rates. The equal case lands here because the
        ' <= tests come first.
        If STypes.TaxType <> 0 And TaxCat.BasisCondition = TaxCondition.ApplicableAboveOn And TaxCat.BasisAmt <= CDbl(KpGridConsumed.Grid.CurrentCell.Value) And TaxCat.TaxChange = True Then
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST = TaxCat.BasisIGST
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST = TaxCat.BasisCGST
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST = TaxCat.BasisSGST
            vchData.GridInfoConsumed(GridRowIndex).IGSTPer = TaxCat.BasisIGST
            vchData.GridInfoConsumed(GridRowIndex).CGSTPer = TaxCat.BasisCGST
            vchData.GridInfoConsumed(GridRowIndex).SGSTPer = TaxCat.BasisSGST
        ElseIf STypes.TaxType <> 0 And TaxCat.BasisCondition = TaxCondition.ApplicableBelowOn And TaxCat.BasisAmt <= CDbl(KpGridConsumed.Grid.CurrentCell.Value) And TaxCat.TaxChange = True Then
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST = TaxCat.TaxIGST
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST = TaxCat.TaxCGST
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST = TaxCat.TaxSGST
            vchData.GridInfoConsumed(GridRowIndex).IGSTPer = TaxCat.TaxIGST
            vchData.GridInfoConsumed(GridRowIndex).CGSTPer = TaxCat.TaxCGST
            vchData.GridInfoConsumed(GridRowIndex).SGSTPer = TaxCat.TaxSGST
        ElseIf STypes.TaxType <> 0 And TaxCat.BasisCondition = TaxCondition.ApplicableAboveOn And TaxCat.BasisAmt >= CDbl(KpGridConsumed.Grid.CurrentCell.Value) And TaxCat.TaxChange = True Then
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST = TaxCat.TaxIGST
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST = TaxCat.TaxCGST
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST = TaxCat.TaxSGST
            vchData.GridInfoConsumed(GridRowIndex).IGSTPer = TaxCat.TaxIGST
            vchData.GridInfoConsumed(GridRowIndex).CGSTPer = TaxCat.TaxCGST
            vchData.GridInfoConsumed(GridRowIndex).SGSTPer = TaxCat.TaxSGST

        ElseIf STypes.TaxType <> 0 And TaxCat.BasisCondition = TaxCondition.ApplicableBelowOn And TaxCat.BasisAmt >= CDbl(KpGridConsumed.Grid.CurrentCell.Value) And TaxCat.TaxChange = True Then
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST = TaxCat.TaxIGST
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST = TaxCat.TaxCGST
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST = TaxCat.TaxSGST
            vchData.GridInfoConsumed(GridRowIndex).IGSTPer = TaxCat.BasisIGST
            vchData.GridInfoConsumed(GridRowIndex).CGSTPer = TaxCat.BasisCGST
            vchData.GridInfoConsumed(GridRowIndex).SGSTPer = TaxCat.BasisSGST
        ElseIf STypes.TaxType <> 0 And TaxCat.TaxChange = True Then
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST = TaxCat.BasisIGST_ForVch
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST = TaxCat.BasisCGST_ForVch
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST = TaxCat.BasisSGST_ForVch

            vchData.GridInfoConsumed(GridRowIndex).IGSTPer = TaxCat.BasisIGST_ForVch
            vchData.GridInfoConsumed(GridRowIndex).CGSTPer = TaxCat.BasisCGST_ForVch
            vchData.GridInfoConsumed(GridRowIndex).SGSTPer = TaxCat.BasisSGST_ForVch
        Else

            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST = TaxCat.BasisIGST_ForVch
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST = TaxCat.BasisCGST_ForVch
            vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST = TaxCat.BasisSGST_ForVch

            vchData.GridInfoConsumed(GridRowIndex).IGSTPer = TaxCat.BasisIGST_ForVch
            vchData.GridInfoConsumed(GridRowIndex).CGSTPer = TaxCat.BasisCGST_ForVch
            vchData.GridInfoConsumed(GridRowIndex).SGSTPer = TaxCat.BasisSGST_ForVch
        End If
        ' Quantities are recalculated in the grid first. The copies below then pick up what
        ' GrdAutuCalculateQty_Consumed leaves in the cells, and the tran2 UPDATE writes those
        ' values.
        Call GrdAutuCalculateQty_Consumed(GridRowIndex)
        vchData.GridInfoConsumed(GridRowIndex).MainQty = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value)
        vchData.GridInfoConsumed(GridRowIndex).FreeMU = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value)
        vchData.GridInfoConsumed(GridRowIndex).AltQty = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value)
        vchData.GridInfoConsumed(GridRowIndex).FreeAU = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value)
        vchData.GridInfoConsumed(GridRowIndex).SubQty = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value)
        vchData.GridInfoConsumed(GridRowIndex).FreeSU = CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value)
        ' VB evaluates this as ((selected unit = main unit) = True) And (Val(ListPriceMU) = 0).
        ' The branch therefore needs both conditions: the row is priced per main unit, and its
        ' main-unit list price is zero, blank or non-numeric, since Val returns 0 for those.
        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = True And Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceMU).Value) = 0 Then

            ' Writes the net price as NetPriceAllUnit, ListPriceAllUnit and ListPriceMU, plus the
            ' chosen rates, quantities and currency. The tran2 row for grid row 2 is SrNo 1002 for
            ' this FormID.
            tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ",ListPriceMU = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & " ," &
                    " ItemOrginalTaxCategory_IGST = " & vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST & " ," &
                   " ItemOrginalTaxCategory_CGST = " & vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST & " ," &
                   " ItemOrginalTaxCategory_SGST = " & vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST & " ," &
                   " IGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).IGSTPer & " ," &
                " CGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).CGSTPer & " ," &
                " SGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).SGSTPer & "," &
                "" & " MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & " ," &
                " FreeMU = " & vchData.GridInfoConsumed(GridRowIndex).FreeMU & "," &
               " altQty = " & vchData.GridInfoConsumed(GridRowIndex).AltQty & " ," &
                " FreeAU = " & vchData.GridInfoConsumed(GridRowIndex).FreeAU & "," &
            " subQty = " & vchData.GridInfoConsumed(GridRowIndex).SubQty & " ," &
            " FreesU = " & vchData.GridInfoConsumed(GridRowIndex).FreeSU & " " & _
            ",ListPriceAllUnit = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & " " & _
            ", CurrencyCode = " & tmpCurrencyCode & " " & _
            ", CurrencyRate = " & tmpCurrencyConRate & " " & _
             " where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value = True And Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAU).Value) = 0 Then
            ' Same as the main-unit statement, but for an alternate-unit selection with a zero
            ' ListPriceAU. Only ListPriceAU of the per-unit list prices is set.
            tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ",ListPriceAU = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & " ," &
                    " ItemOrginalTaxCategory_IGST = " & vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST & " ," &
                    " ItemOrginalTaxCategory_CGST = " & vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST & " ," &
                    " ItemOrginalTaxCategory_SGST = " & vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST & " ," &
                   " IGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).IGSTPer & " ," &
                " CGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).CGSTPer & " ," &
                " SGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).SGSTPer & "," &
                "" & " MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & " ," &
                " FreeMU = " & vchData.GridInfoConsumed(GridRowIndex).FreeMU & "," &
                " altQty = " & vchData.GridInfoConsumed(GridRowIndex).AltQty & " ," &
                " FreeAU = " & vchData.GridInfoConsumed(GridRowIndex).FreeAU & "," &
            " subQty = " & vchData.GridInfoConsumed(GridRowIndex).SubQty & " ," &
            " FreesU = " & vchData.GridInfoConsumed(GridRowIndex).FreeSU & " " &
            " " & _
            ",ListPriceAllUnit = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & " " &
            ", CurrencyCode = " & tmpCurrencyCode & " " &
            ", CurrencyRate = " & tmpCurrencyConRate & " " &
            "     where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value = True And Val(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceSU).Value) = 0 Then
            ' Same pattern for a sub-unit selection with a zero ListPriceSU. Only ListPriceSU of
            ' the per-unit list prices is set.
            tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ",ListPriceSU = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & " ," &
                 " ItemOrginalTaxCategory_IGST = " & vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST & " ," &
                   " ItemOrginalTaxCategory_CGST = " & vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST & " ," &
                   " ItemOrginalTaxCategory_SGST = " & vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST & " ," &
                   " IGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).IGSTPer & " ," &
                " CGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).CGSTPer & " ," &
                " SGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).SGSTPer & "," &
                "" & " MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & " ," &
                " FreeMU = " & vchData.GridInfoConsumed(GridRowIndex).FreeMU & "," &
               " altQty = " & vchData.GridInfoConsumed(GridRowIndex).AltQty & " ," &
                " FreeAU = " & vchData.GridInfoConsumed(GridRowIndex).FreeAU & "," &
            " subQty = " & vchData.GridInfoConsumed(GridRowIndex).SubQty & " ," &
            " FreesU = " & vchData.GridInfoConsumed(GridRowIndex).FreeSU & "  " & _
            ",ListPriceAllUnit  = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & " " & _
            ", CurrencyCode = " & tmpCurrencyCode & " " & _
            ", CurrencyRate = " & tmpCurrencyConRate & " " & _
            "    where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"


        Else
            ' Reached when no unit test above succeeded, including when the selected unit already
            ' has a nonzero list price. In that case ListPriceMU, ListPriceAU and ListPriceSU are
            ' all set to the net price.
            tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ",ListPriceMU = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ",ListPriceAU = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ",ListPriceSU = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & " ," &
                      " ItemOrginalTaxCategory_IGST = " & vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_IGST & " ," &
                    " ItemOrginalTaxCategory_CGST = " & vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_CGST & " ," &
                    " ItemOrginalTaxCategory_SGST = " & vchData.GridInfoConsumed(GridRowIndex).ItemOrginalTaxCategory_SGST & " ," &
                    " IGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).IGSTPer & " ," &
                " CGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).CGSTPer & " ," &
                " SGSTPer  = " & vchData.GridInfoConsumed(GridRowIndex).SGSTPer & "," &
                "" & " MainQty = " & vchData.GridInfoConsumed(GridRowIndex).MainQty & " ," &
                " FreeMU = " & vchData.GridInfoConsumed(GridRowIndex).FreeMU & "," &
               " altQty = " & vchData.GridInfoConsumed(GridRowIndex).AltQty & " ," &
                " FreeAU = " & vchData.GridInfoConsumed(GridRowIndex).FreeAU & "," &
            " subQty = " & vchData.GridInfoConsumed(GridRowIndex).SubQty & " ," &
            " FreesU = " & vchData.GridInfoConsumed(GridRowIndex).FreeSU & "  " & _
            ",ListPriceAllUnit = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & " " & _
            ", CurrencyCode = " & tmpCurrencyCode & " " & _
            ", CurrencyRate = " & tmpCurrencyConRate & " " & _
            "    where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"

        End If
        ' Every path above assigns tmpQry_vchdata, so one UPDATE always runs here before the
        ' amount calculations that read these columns.
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


        ' Treats the price as tax-inclusive and backs out the IGST share. Example: MainQty 10,
        ' price 118, IGSTPer 18 gives NetAmt 1180 and AmtBeforeTax 1180 / 118 × 100 = 1000. With
        ' AltQty 5, NetPriceAU = 1180 / 5 = 236. IGSTPer is the value written by the previous
        ' statement.
        If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = True Then
            tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ")/ (IGSTPer + 100) * 100, NetPriceMU = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (MainQty * " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ") , NetPriceAU = (MainQty * " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ")/AltQty ,  NetPriceSU =  (MainQty * " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ")/SubQty   " &
              "" & "where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value = True Then

            ' Same derivation based on AltQty. NetPriceMU and NetPriceSU spread the alternate-unit
            ' total over MainQty and SubQty.
            tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ")/ (IGSTPer + 100) * 100, NetPriceAU = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (AltQty * " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (AltQty * " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ")/MainQty ,  NetPriceSU =  (AltQty * " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ")/SubQty   " &
              "" & "where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"

        ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value = True Then
            ' Same derivation based on SubQty. NetPriceMU and NetPriceAU spread the sub-unit total
            ' over MainQty and AltQty.
            tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ")/ (IGSTPer + 100) * 100, NetPriceSU = " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (SubQty * " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (SubQty * " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ")/MainQty ,  NetPriceAU =  (SubQty * " & vchData.GridInfoConsumed(GridRowIndex).NetPriceAllUnit & ")/AltQty   " &
             "where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
        End If
        ' If none of the three unit tests matched, tmpQry_vchdata still holds the statement from
        ' the first group, and that statement is executed again here.
        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

        ' Without tax, the grid's tax-amount cell is set to the row's net amount. tran2 gets the
        ' matching change further down.
        If STypes.TaxType = TaxType.NoTax Then
            KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value

        End If

        ' Tax-inclusive excisable sales without MRP calculation recompute the amounts from the
        ' NetPriceAllUnit and quantity columns already stored in tran2.
        If STypes.TaxType = TaxType.Excisable And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = Inventory_VchType.Sales Then
            ' Inter-state example: qty 10, price 118, IGSTPer 18. This gives AmtBeforeTax 1000,
            ' IGSTAmt 180 and NetAmt 1180. TaxAmt is AmtBeforeTax minus IGSTAmt, 1000 − 180 = 820.
            ' CGST, SGST and cess amounts are zeroed.
            If STypes.Region = VchRegion.InterState Then
                If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = True Then
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, IGSTAmt = (( (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = ((MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100)-(( (MainQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100)     , NetAmt = (MainQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value = True Then
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, IGSTAmt = (( (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = ((AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100)-(( (AltQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100)     , NetAmt = (AltQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value = True Then
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100, IGSTAmt = (( (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = 0 , TaxAmt = ((SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100)-(( (SubQty * NetPriceAllUnit)/ (IGSTPer + 100) * 100) * IGSTPer/100)     , NetAmt = (SubQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                End If
                ' If no unit test matched, the statement left in tmpQry_vchdata from before is
                ' executed again.
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ElseIf STypes.Region = VchRegion.Local Then
                ' Local example: qty 10, price 118, CGSTPer 9, SGSTPer 9. The divisor is 118, so
                ' AmtBeforeTax is 1000, CGSTAmt 90, SGSTAmt 90 and NetAmt 1180. TaxAmt comes to
                ' 1000 − 180 = 820, and IGST and cess amounts are zeroed.
                If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = True Then
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) - ((((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ) + (((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100)) , NetAmt = (MainQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value = True Then
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) - ((((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ) + (((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100)) , NetAmt = (AltQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value = True Then
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) - ((((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100 ) + (((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + 100) * 100) * SGSTPer/100)) , NetAmt = (SubQty * NetPriceAllUnit)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                End If
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
        ElseIf STypes.TaxType = TaxType.Excisable And STypes.TaxInclu = False And STypes.TypeTrans = Inventory_VchType.Purchase Then
            ' Cess is a percentage of the IGST amount, not of the base. Example: AmtBeforeTax
            ' 1000, IGSTPer 18, CessIGSTPer 10 gives IGSTAmt 180, CessIGSTAmt 18 and TaxAmt 198.
            tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = AmtBeforeTax * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = (AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100 , TaxAmt = (AmtBeforeTax * IGSTPer/100) + ((AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100)  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ElseIf STypes.TaxType = TaxType.Excisable And STypes.TaxInclu = False And STypes.TypeTrans = Inventory_VchType.Sales Then
            ' Tax-exclusive excisable sales split by region. Inter-state uses the same
            ' IGST-plus-cess formula as purchases. Local uses CGST and SGST with no cess.
            If STypes.Region = VchRegion.InterState Then
                tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = AmtBeforeTax * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = (AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100 , TaxAmt = (AmtBeforeTax * IGSTPer/100) + ((AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100)    where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            ElseIf STypes.Region = VchRegion.Local Then
                ' Example: AmtBeforeTax 1000 with CGSTPer 9 and SGSTPer 9 gives 90 + 90, so TaxAmt
                ' is 180.
                tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = 0 ,CGSTAmt = AmtBeforeTax * CGSTPer/100 , SGSTAmt = AmtBeforeTax * SGSTPer/100 ,  CessIGSTAmt = 0 , TaxAmt = (AmtBeforeTax * CGSTPer/100) + (AmtBeforeTax * SGSTPer/100)   where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If
        Else
            ' Covers every other case: non-excisable tax types, tax-inclusive purchases, and
            ' inclusive sales with CalMRP set. Only TaxAmt and CessIGSTAmt are cleared; the IGST,
            ' CGST and SGST amount columns keep their stored values.
            tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = 0 , CessIGSTAmt = 0  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If

        ' Applies only when the row has a nonzero net price in the grid.
        If STypes.TaxType <> TaxType.Excisable And CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) <> 0 Then
            If GrdTag_Qty = GrdTag_Qty Then
                ' The grid's net amount is the sum of its own tax-amount and pre-tax cells,
                ' rounded to the configured currency decimals. These cells still hold grid values,
                ' because tran2 has not yet been reloaded into the grid.
                KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value = KPCurrencyFormat(CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value) + CDbl(KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AmtBeforTax).Value), ConfDefaultInfoVij.CurrencyDecimalPlace)
                If KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value = True Then
                    ' In tran2 the net amount is quantity × net price in the selected unit.
                    ' Example: MainQty 10 at 118 gives 1180.
                    tmpQry_vchdata = "UPDATE tran2 SET NetAmt = MainQty * NetPriceAllUnit  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value = True Then
                    tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AltQty * NetPriceAllUnit  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridConsumed.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value = True Then
                    tmpQry_vchdata = "UPDATE tran2 SET NetAmt = SubQty * NetPriceAllUnit  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
            End If
        End If
        ' Runs after the NetAmt updates above, so TaxAmt receives the recomputed net amount for
        ' rows without tax.
        If STypes.TaxType = TaxType.NoTax Then
            tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = NetAmt  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        End If


        ' Multi-currency columns are each stored amount multiplied by tmpCurrencyConRate. Example:
        ' rate 1.5 turns NetAmt 1180 into NetAmt_MultiCurr 1770. It must run last among the
        ' UPDATEs so it converts the final values.
        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforTax_MultiCurr = AmtBeforeTax * " & tmpCurrencyConRate & "," &
                      "IGSTAmt_MultiCurr = IGSTAmt * " & tmpCurrencyConRate & "," &
                      "CessIGSTAmt_MultiCurr = CessIGSTAmt * " & tmpCurrencyConRate & " ," &
                      "ACessIGSTAmt_MultiCurr = ACessIGSTAmt * " & tmpCurrencyConRate & "," &
                      "CGSTAmt_MultiCurr = CGSTAmt * " & tmpCurrencyConRate & "," &
                      "SGSTAmt_MultiCurr = SGSTAmt * " & tmpCurrencyConRate & "," &
                      "TaxAmt_MultiCurr = TaxAmt * " & tmpCurrencyConRate & "," &
                      "NetAmt_MultiCurr = NetAmt * " & tmpCurrencyConRate & "  where SrNo = " & GridRowIndex + 1000 & "  and FormID = '" & FormID & "'"

        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
        ' Passed the same 1000 offset used in every SrNo condition above.
        Call CvsetLoadDataFromInsertGrid_Consumed(1000)

        ' The calls from here on run only after every tran2 write for this row has finished.
        cvset_Consumed()

        ' GST settings are refreshed for the edited row, followed by the voucher-wide GST update.
        UpdateGSTSetting(GridRowIndex, 0, True)

        Call UpdateGSTTax(True)

        ' The consumed-section totals label and recbillsun run last, after the GST updates.
        UpdateFormTotalLabel_Consumed()
        recbillsun(0, 0)

    End Sub
#End Region
End Class
