' Handles a committed price edit on one row of the inventory voucher grid. It stores the new net
' unit price, picks the row's GST rates from the item's tax category, and writes the price, rates,
' quantities and currency into the tran2 row keyed by SrNo (the grid row index) and FormID. A
' chain of UPDATE statements then fills the row's amounts; their formulas depend on the STypes
' flags (tax type, inclusive flag, MRP mode, transaction type, region) and on which unit the row
' is priced in. Each statement reads columns stored by the ones before it, so the order is fixed.
' After that, converted multi-currency columns are written and several form routines run on the
' row and totals. Finally the typed text goes back into the edited cell, and focus moves to the
' next integer-type column or the next row.
Imports GALRAZO.NewMasterService
Imports GALRAZO.EngInventory
Imports System.Data.SqlClient
Imports GALRAZO
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the price typed for the row (tmpNumberValue) and, only when UpdateEditable is False,
    ''' propagates it through vchData, the grid and tran2. When UpdateEditable is True, only the
    ''' cell write-back and navigation at the end run. The four ByRef arguments are only read, never
    ''' assigned, so callers see no change in them. GridRowIndex doubles as the tran2 SrNo in every
    ''' WHERE clause, so grid rows and stored rows must be numbered alike.
    ''' </summary>
    Private Sub Update_NetPriceAllUnit(ByRef GridRowIndex As Int32, ByRef GridColIndex As Int32, ByRef UpdateEditable As Boolean, ByRef tmpNumberValue As Double, Optional ByVal skipNextColumnIndex As Boolean = False)
        ' tmpR1 is a form-level field; it is set first because the item lookup below reads the row
        ' through it rather than through GridRowIndex.
        tmpR1 = GridRowIndex
        If Not UpdateEditable Then
            ' The same formatted value goes into vchData and into the grid cell. So the SQL text
            ' built from vchData and the cell read back for the basis comparison both hold the
            ' price rounded to ItemPriceDecimal places.
            vchData.GridInfo(GridRowIndex).NetPriceAllUnit = KPQuantityFormat(tmpNumberValue, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value = KPQuantityFormat(tmpNumberValue, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            ' VB's Or and And always evaluate both operands. The rate and list-price cells are
            ' overwritten when the row's rate is 0 or when neither item discount nor item markup
            ' is enabled for the series. With discount or markup on and a non-zero rate, those two
            ' cells keep their current values.
            If (KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RatePerUnit).Value = 0 Or (Not VchSer.ItmDiscount And Not VchSer.ItmMarkup)) Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RatePerUnit).Value = KPCurrencyFormat(tmpNumberValue, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAllUnit).Value = KPCurrencyFormat(tmpNumberValue, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)
            End If
            ' The item is looked up by the code held in vchData and the name in the grid cell; of
            ' the returned record only TaxCategory is read further down.
            Dim lv As Long = vchData.GridInfo(tmpR1).ItemCode, _
                MasterItemInfo As udtMasterItem = LoadItemInfo_Vch(lv, KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItmName).Value, True, 0, 9, Date.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)
            Dim method As udtMasterItem
            method = MasterItemInfo
            ' The category is loaded with the voucher date passed in. Its BasisAmt, BasisCondition
            ' and TaxChange decide which of its three rate sets (Basis, Tax, or Basis ..._ForVch)
            ' the row receives.
            Dim tmpTax As udtMasterTaxCategory = LoadTaxCategory(method.TaxCategory, vchData.VchDate)
            tmpTax.BasisAmt = Val(tmpTax.BasisAmt) ' BasisAmt is text, blank in a category without a basis (e.g. Exempt); read as 0.
            ' The branches compare BasisAmt with the net unit price now in the grid cell, and the
            ' first match wins. A price exactly equal to BasisAmt is therefore taken by the first
            ' two branches, never by the later >= ones. Example, TaxOn_Percent_CheckAmtLimit with
            ' BasisAmt 1000: a price of 1200 or 1000 gives the Basis rates, a price of 800 gives
            ' the Tax rates. CDbl of the cell is evaluated in every condition, so a non-numeric
            ' cell raises a conversion error here.
            If Not STypes.TaxType = 0 And tmpTax.BasisCondition = BasisTax.TaxOn_Percent_CheckAmtLimit And tmpTax.BasisAmt <= CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) And tmpTax.TaxChange Then
                ' ItemOrginalTaxCategory_* records the rates taken from the category and *Per the
                ' rates applied to the row. In every branch except the Rupee-limit one with a
                ' price below BasisAmt, both sets receive the same values.
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST = tmpTax.BasisIGST
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST = tmpTax.BasisCGST
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST = tmpTax.BasisSGST
                vchData.GridInfo(GridRowIndex).IGSTPer = tmpTax.BasisIGST
                vchData.GridInfo(GridRowIndex).CGSTPer = tmpTax.BasisCGST
                vchData.GridInfo(GridRowIndex).SGSTPer = tmpTax.BasisSGST
            ElseIf Not STypes.TaxType = 0 And tmpTax.BasisCondition = BasisTax.TaxOn_Rupee_CheckPercentLimit And tmpTax.BasisAmt <= CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) And tmpTax.TaxChange Then
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST = tmpTax.TaxIGST
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST = tmpTax.TaxCGST
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST = tmpTax.TaxSGST
                vchData.GridInfo(GridRowIndex).IGSTPer = tmpTax.TaxIGST
                vchData.GridInfo(GridRowIndex).CGSTPer = tmpTax.TaxCGST
                vchData.GridInfo(GridRowIndex).SGSTPer = tmpTax.TaxSGST
            ElseIf Not STypes.TaxType = 0 And tmpTax.BasisCondition = BasisTax.TaxOn_Percent_CheckAmtLimit And tmpTax.BasisAmt >= CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) And tmpTax.TaxChange Then
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST = tmpTax.TaxIGST
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST = tmpTax.TaxCGST
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST = tmpTax.TaxSGST
                vchData.GridInfo(GridRowIndex).IGSTPer = tmpTax.TaxIGST
                vchData.GridInfo(GridRowIndex).CGSTPer = tmpTax.TaxCGST
                vchData.GridInfo(GridRowIndex).SGSTPer = tmpTax.TaxSGST
            ElseIf Not STypes.TaxType = 0 And tmpTax.BasisCondition = BasisTax.TaxOn_Rupee_CheckPercentLimit And tmpTax.BasisAmt >= CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) And tmpTax.TaxChange Then
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST = tmpTax.TaxIGST
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST = tmpTax.TaxCGST
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST = tmpTax.TaxSGST
                vchData.GridInfo(GridRowIndex).IGSTPer = tmpTax.BasisIGST
                vchData.GridInfo(GridRowIndex).CGSTPer = tmpTax.BasisCGST
                vchData.GridInfo(GridRowIndex).SGSTPer = tmpTax.BasisSGST
            ElseIf Not STypes.TaxType = 0 And tmpTax.TaxChange Then
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST = tmpTax.BasisIGST_ForVch
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST = tmpTax.BasisCGST_ForVch
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST = tmpTax.BasisSGST_ForVch
                vchData.GridInfo(GridRowIndex).IGSTPer = tmpTax.BasisIGST_ForVch
                vchData.GridInfo(GridRowIndex).CGSTPer = tmpTax.BasisCGST_ForVch
                vchData.GridInfo(GridRowIndex).SGSTPer = tmpTax.BasisSGST_ForVch
            Else
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST = tmpTax.BasisIGST_ForVch
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST = tmpTax.BasisCGST_ForVch
                vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST = tmpTax.BasisSGST_ForVch
                vchData.GridInfo(GridRowIndex).IGSTPer = tmpTax.BasisIGST_ForVch
                vchData.GridInfo(GridRowIndex).CGSTPer = tmpTax.BasisCGST_ForVch
                vchData.GridInfo(GridRowIndex).SGSTPer = tmpTax.BasisSGST_ForVch
            End If
            ' Quantities are copied from the grid into vchData because the UPDATE text below is
            ' built from vchData fields, not from the cells.
            vchData.GridInfo(GridRowIndex).MainQty = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value
            vchData.GridInfo(GridRowIndex).FreeMU = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeMU).Value
            vchData.GridInfo(GridRowIndex).AltQty = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value
            vchData.GridInfo(GridRowIndex).FreeAU = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeAU).Value
            vchData.GridInfo(GridRowIndex).SubQty = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value
            vchData.GridInfo(GridRowIndex).FreeSU = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_FreeSU).Value

            ' And binds tighter than Or, so this reads (per-unit is the main unit And ListPriceMU
            ' is 0) Or (no markup and no discount). When neither markup nor discount is enabled,
            ' this first branch is always taken whatever unit is selected, and ListPriceMU gets
            ' the new price. The AU and SU branches are reached only with markup or discount on
            ' and a zero list price for that unit.
            If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value And Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceMU).Value) = 0 Or (Not VchSer.ItmMarkup And Not VchSer.ItmDiscount) Then
                ' Stores the chosen rates and the six quantity fields into the tran2 row. It also
                ' stores the new price as NetPriceAllUnit, ListPriceAllUnit and ListPriceMU, plus
                ' the form-level currency code and rate. Values are concatenated into the SQL text
                ' as they come from vchData.
                tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ",ListPriceMU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & _
               " , ItemOrginalTaxCategory_IGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST & _
               " , ItemOrginalTaxCategory_CGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST & _
               " , ItemOrginalTaxCategory_SGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST & _
               " , IGSTPer  = " & vchData.GridInfo(GridRowIndex).IGSTPer & _
               " , CGSTPer  = " & vchData.GridInfo(GridRowIndex).CGSTPer & _
               " , SGSTPer  = " & vchData.GridInfo(GridRowIndex).SGSTPer & _
               ", MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & _
               " , FreeMU = " & vchData.GridInfo(GridRowIndex).FreeMU & _
               ", altQty = " & vchData.GridInfo(GridRowIndex).AltQty & _
               " , FreeAU = " & vchData.GridInfo(GridRowIndex).FreeAU & _
               ", subQty = " & vchData.GridInfo(GridRowIndex).SubQty & _
               " , FreesU = " & vchData.GridInfo(GridRowIndex).FreeSU & _
               " ,ListPriceAllUnit = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " , CurrencyCode = " & tmpCurrencyCode & " , CurrencyRate = " & tmpCurrencyConRate & "  where SrNo = " & _
              GridRowIndex & "  and FormID = '" & FormID & "'"

            ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value And Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceAU).Value) = 0 Or (Not VchSer.ItmMarkup And Not VchSer.ItmDiscount) Then
                ' Same statement, except the selected unit's list price is stored in ListPriceAU
                ' instead of ListPriceMU.
                tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ",ListPriceAU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & _
           " , ItemOrginalTaxCategory_IGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST & _
           " , ItemOrginalTaxCategory_CGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST & _
           " , ItemOrginalTaxCategory_SGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST & _
           " , IGSTPer  = " & vchData.GridInfo(GridRowIndex).IGSTPer & _
           " , CGSTPer  = " & vchData.GridInfo(GridRowIndex).CGSTPer & _
           " , SGSTPer  = " & vchData.GridInfo(GridRowIndex).SGSTPer & _
           ", MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & _
           " , FreeMU = " & vchData.GridInfo(GridRowIndex).FreeMU & _
           ", altQty = " & vchData.GridInfo(GridRowIndex).AltQty & _
           " , FreeAU = " & vchData.GridInfo(GridRowIndex).FreeAU & _
           ", subQty = " & vchData.GridInfo(GridRowIndex).SubQty & _
           " , FreesU = " & vchData.GridInfo(GridRowIndex).FreeSU & _
           "  ,ListPriceAllUnit = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " , CurrencyCode = " & tmpCurrencyCode & " , CurrencyRate = " & tmpCurrencyConRate & "      where SrNo = " & _
          GridRowIndex & "  and FormID = '" & FormID & "'"

            ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value And Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_ListPriceSU).Value) = 0 Or (Not VchSer.ItmMarkup And Not VchSer.ItmDiscount) Then
                ' Same statement again, with the list price stored in ListPriceSU.
                tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ",ListPriceSU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & _
           " , ItemOrginalTaxCategory_IGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST & _
           " , ItemOrginalTaxCategory_CGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST & _
           " , ItemOrginalTaxCategory_SGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST & _
           " , IGSTPer  = " & vchData.GridInfo(GridRowIndex).IGSTPer & _
           " , CGSTPer  = " & vchData.GridInfo(GridRowIndex).CGSTPer & _
           " , SGSTPer  = " & vchData.GridInfo(GridRowIndex).SGSTPer & _
           ", MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & _
           " , FreeMU = " & vchData.GridInfo(GridRowIndex).FreeMU & _
           ", altQty = " & vchData.GridInfo(GridRowIndex).AltQty & _
           " , FreeAU = " & vchData.GridInfo(GridRowIndex).FreeAU & _
           ", subQty = " & vchData.GridInfo(GridRowIndex).SubQty & _
           " , FreesU = " & vchData.GridInfo(GridRowIndex).FreeSU & _
           "  ,ListPriceAllUnit = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " , CurrencyCode = " & tmpCurrencyCode & " , CurrencyRate = " & tmpCurrencyConRate & "     where SrNo = " & _
          GridRowIndex & "  and FormID = '" & FormID & "'"
            Else
                ' With markup or discount active and a non-zero list price for the selected unit,
                ' no per-unit list price column is touched. Only NetPriceAllUnit and
                ' ListPriceAllUnit carry the new price.
                tmpQry_vchdata = "UPDATE tran2 SET NetPriceAllUnit = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & _
             " , ItemOrginalTaxCategory_IGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_IGST & _
             " , ItemOrginalTaxCategory_CGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_CGST & _
             " , ItemOrginalTaxCategory_SGST = " & vchData.GridInfo(GridRowIndex).ItemOrginalTaxCategory_SGST & _
             " , IGSTPer  = " & vchData.GridInfo(GridRowIndex).IGSTPer & _
             " , CGSTPer  = " & vchData.GridInfo(GridRowIndex).CGSTPer & _
             " , SGSTPer  = " & vchData.GridInfo(GridRowIndex).SGSTPer & _
             ", MainQty = " & vchData.GridInfo(GridRowIndex).MainQty & _
             " , FreeMU = " & vchData.GridInfo(GridRowIndex).FreeMU & _
             ", altQty = " & vchData.GridInfo(GridRowIndex).AltQty & _
             " , FreeAU = " & vchData.GridInfo(GridRowIndex).FreeAU & _
             ", subQty = " & vchData.GridInfo(GridRowIndex).SubQty & _
             " , FreesU = " & vchData.GridInfo(GridRowIndex).FreeSU & _
             "  ,ListPriceAllUnit = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " , CurrencyCode = " & tmpCurrencyCode & " , CurrencyRate = " & tmpCurrencyConRate & "     where SrNo = " & _
            GridRowIndex & "  and FormID = '" & FormID & "'"
            End If

            ' This must run before the amount statements. They read MainQty, AltQty, SubQty,
            ' IGSTPer and NetPriceAllUnit from the tran2 row, which hold the new values only after
            ' this statement.
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' d1 is the stored, rounded price; zero and non-zero prices build different formulas
            ' below.
            Dim d1 As Double = vchData.GridInfo(GridRowIndex).NetPriceAllUnit
            ' This first pass sets AmtBeforeTax, NetAmt and the three per-unit prices according to
            ' the unit in the Unit cell. The unit entered gets the price directly; the other two
            ' get the line amount divided by their own quantity. Example: Unit is the main unit,
            ' MainQty 2, price 50, AltQty 4, SubQty 10. That gives AmtBeforeTax 100, NetAmt 100,
            ' NetPriceMU 50, NetPriceAU 25 and NetPriceSU 10.
            If STypes.TaxType = 0 Or STypes.TaxType = 1 Or STypes.TaxType = 3 Or STypes.TaxType = 4 Or STypes.TaxType = 7 Then 'IF TAX IS NONE OR AMoUNT IS NONE (voucher-wise, exempt, non-GST, nil rated: no tax in the line)
                If Not d1 = 0 Then 'set other values except lakh and total taxes

                    ' In every unit chain of this pass, a Unit cell matching none of the three
                    ' units builds no new text. tmpQry_vchdata then still holds the earlier
                    ' UPDATE, which is executed a second time.
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty  * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetPriceMU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceAU = (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/AltQty , " & _
                            " NetPriceSU =  (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/SubQty " & _
                             "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        ' Alt unit entered: NetPriceAU gets the price, and the main and sub prices
                        ' are the AltQty line amount divided by MainQty and SubQty.
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = AltQty  *  " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetPriceAU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/MainQty , " & _
                            " NetPriceSU =  (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/SubQty " & _
                             "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        ' Sub unit entered: NetPriceSU gets the price, and the main and alt prices
                        ' are the SubQty line amount divided by MainQty and AltQty.
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = SubQty  *  " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetPriceSU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/MainQty , " & _
                          " NetPriceAU =  (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/AltQty " & _
                           "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    End If
                ElseIf d1 = 0 Then
                    ' With a zero price, the other-unit prices become plain quantity ratios rather
                    ' than amounts. For example, MainQty 2 and AltQty 4 give NetPriceAU 0.5, while
                    ' AmtBeforeTax and NetAmt come out 0.
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty  *   " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,  NetPriceMU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceAU = (MainQty )/AltQty , " & _
                                                " NetPriceSU =  (MainQty )/SubQty " & _
                                                 "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"

                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        ' In the zero-price alt and sub cases AmtBeforeTax is written as MainQty
                        ' times the price, which is 0 with a zero price.
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty  *  " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " , NetPriceAU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (AltQty )/MainQty , " & _
                                              " NetPriceSU =  (AltQty )/SubQty " & _
                                               "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty  *  " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " , NetPriceSU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (SubQty )/MainQty , " & _
                                            " NetPriceAU =  (SubQty )/AltQty " & _
                                             "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    End If
                End If
            Else 'IF TAX IS BY MRP
                ' For the remaining tax types the stored price is treated as tax-inclusive:
                ' AmtBeforeTax strips IGSTPer out of the line amount while NetAmt keeps the full
                ' amount. Example: MainQty 2, price 118, IGSTPer 18 gives NetAmt 236 and
                ' AmtBeforeTax 236 / 118 * 100 = 200. Only IGSTPer is used here, whatever the
                ' region.
                If Not d1 = 0 Then
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/ (IGSTPer + 100) * 100,  NetPriceMU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceAU = (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/AltQty , " & _
                            " NetPriceSU =  (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/SubQty " & _
                             "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        ' Same inclusive split for the alt unit: AltQty times the price gives
                        ' NetAmt, and AmtBeforeTax removes IGSTPer from it.
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/ (IGSTPer + 100) * 100, NetPriceAU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/MainQty , " & _
                            " NetPriceSU =  (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/SubQty " & _
                             "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/ (IGSTPer + 100) * 100, NetPriceSU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/MainQty , " & _
                          " NetPriceAU =  (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ")/AltQty " & _
                           "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    End If
                ElseIf d1 = 0 Then
                    ' With a zero price, AmtBeforeTax becomes the quantity itself with IGSTPer
                    ' divided out (MainQty 2 and IGSTPer 0 give 2), while NetAmt is 0.
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty )/ (IGSTPer + 100) * 100,  NetPriceMU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (MainQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceAU = (MainQty )/AltQty , " & _
                                                " NetPriceSU =  (MainQty )/SubQty " & _
                                                 "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"

                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty )/ (IGSTPer + 100) * 100, NetPriceAU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (AltQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (AltQty )/MainQty , " & _
                                              " NetPriceSU =  (AltQty )/SubQty " & _
                                               "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty )/ (IGSTPer + 100) * 100, NetPriceSU = " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & " ,NetAmt = (SubQty * " & vchData.GridInfo(GridRowIndex).NetPriceAllUnit & ") , NetPriceMU = (SubQty )/MainQty , " & _
                                            " NetPriceAU =  (SubQty )/AltQty " & _
                                             "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    End If
                End If
            End If
            ' Executes whichever first-pass statement was built above.
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' For tax type 0 the grid's TaxAmt cell mirrors the NetAmt cell; the stored TaxAmt is
            ' set to match further down.
            If STypes.TaxType = 0 Then
                KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_TaxAmt).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value
            End If

            ' Tax type 2 has already gone through the inclusive first pass, and this chain
            ' recomputes its tax columns. For an inclusive purchase, all rates are backed out of
            ' the stored price, including both cess percentages already present on the row. A
            ' Region value other than 0 or 1 runs no statement in this branch.
            If STypes.TaxType = 2 And STypes.TaxInclu = True And STypes.CalMRP = False And STypes.TypeTrans = 1 Then 'if Purchase
                ' Region 1 puts the tax into IGST and zeroes CGST and SGST. Example: MainQty 10,
                ' NetPriceAllUnit 112, IGSTPer 12, no cess gives NetAmt 1120, AmtBeforeTax 1120 /
                ' 112 * 100 = 1000 and IGSTAmt 120. TaxAmt is given the same expression as
                ' AmtBeforeTax.
                If STypes.Region = 1 Then 'if Inter
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = (( (MainQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100 ,  ACessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100 , TaxAmt = (MainQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100    , NetAmt = (MainQty * NetPriceAllUnit)  where SrNo = " & _
                            GridRowIndex & "  and FormID = '" & FormID & "'"

                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        ' The selected unit decides which quantity multiplies the price for
                        ' AmtBeforeTax, IGSTAmt, TaxAmt and NetAmt. Both cess amounts are computed
                        ' from MainQty in every unit case.
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = (( (AltQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100 ,  ACessIGSTAmt = ((MainQty * NetPriceAllUnit)/ ( IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100 , TaxAmt = ((AltQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100)    , NetAmt = (AltQty * NetPriceAllUnit)  where SrNo = " & _
                            GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = (( (SubQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * IGSTPer/100) ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100 ,  ACessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100 , TaxAmt = ((SubQty * NetPriceAllUnit)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100)    , NetAmt = (SubQty * NetPriceAllUnit)  where SrNo = " & _
                            GridRowIndex & "  and FormID = '" & FormID & "'"
                    End If

                    ' Runs the amount statement; a PerUnitSelection matching no unit leaves the
                    ' previous text in tmpQry_vchdata, which is run again.
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    ' This copy runs as its own statement after the amounts are stored, so
                    ' GSTIGST_AMT, GSTCGST_AMT and GSTSGST_AMT take the new IGSTAmt, CGSTAmt and
                    ' SGSTAmt.
                    tmpQry_vchdata = "UPDATE tran2 SET  GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt " & _
                              "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"

                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf STypes.Region = 0 Then 'if Intra
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100 ,  ACessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100 , TaxAmt = (MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100 , NetAmt = (MainQty * NetPriceAllUnit)  where SrNo = " & _
                              GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100 ,  ACessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100 , TaxAmt = (AltQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100 , NetAmt = (AltQty * NetPriceAllUnit)  where SrNo = " & _
                              GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CGSTPer/100 , SGSTAmt = ((SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * SGSTPer/100 ,  CessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100 ,  ACessIGSTAmt = ((MainQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100 , TaxAmt = (SubQty * NetPriceAllUnit)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100 , NetAmt = (SubQty * NetPriceAllUnit)  where SrNo = " & _
                              GridRowIndex & "  and FormID = '" & FormID & "'"
                    End If

                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' Same separate copy into the GST*_AMT columns, after the intra-state amounts
                    ' are stored.
                    tmpQry_vchdata = "UPDATE tran2 SET  GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt " & _
                              "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"


                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If

            ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.CalMRP = True And STypes.TaxMRPMode = 1 Then 'IF TAX IS CALCULATE BY MRP

                If STypes.Region = 1 Then
                    ' Example for Region 1: MainQty 5, NetPriceAllUnit 90, ItemMRP 100, IGSTPer
                    ' 12, no cess. That gives AmtBeforeTax 450, IGSTAmt 60, TaxAmt 60 and NetAmt
                    ' 510. MainQty is used whatever unit is selected.
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty * NetPriceAllUnit    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' IGST and both cess amounts are computed on ItemMRP times MainQty, not on
                    ' AmtBeforeTax, and TaxAmt is their sum.
                    tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = (ItemMRP * MainQty) * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = (ItemMRP * MainQty) * CessIGSTPer/100 ,  ACessIGSTAmt = (ItemMRP * MainQty) * ACessIGSTPer/100 , TaxAmt = ((ItemMRP * MainQty) * IGSTPer/100) + ((ItemMRP * MainQty) * CessIGSTPer/100)  + ((ItemMRP * MainQty) * ACessIGSTPer/100)    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AmtBeforeTax +  TaxAmt , GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt   " & " where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"

                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf STypes.Region = 0 Then
                    ' Region 0 rounds AmtBeforeTax to CurrencyDecimalPlace before the tax columns
                    ' are computed.
                    tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = round(MainQty * NetPriceAllUnit ," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")   " & " where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"

                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' The CGST, SGST and cess amounts are stored unrounded here; rounding happens
                    ' only when TaxAmt is summed in the next statement.
                    tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = 0 ,CGSTAmt = (ItemMRP * MainQty) * CGSTPer/100  , SGSTAmt = (ItemMRP * MainQty) * SGSTPer/100 ,  CessIGSTAmt = (ItemMRP * MainQty) * CessIGSTPer/100 ,  ACessIGSTAmt = (ItemMRP * MainQty) * ACessIGSTPer/100     where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"

                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' Each part is nudged by 0.0000000001 before rounding, so a stored value just
                    ' under a half step rounds up. With 2 places, 4.0049999999 becomes 4.005 and
                    ' rounds to 4.01. TaxAmt is the sum of the rounded CGST, SGST and both cess
                    ' parts.
                    tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = round(SGSTAmt + 0.0000000001," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")  + round(CGSTAmt + 0.0000000001," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") + round(CessIGSTAmt + 0.0000000001 ," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")  + round(ACessIGSTAmt + 0.0000000001 ," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"

                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' NetAmt adds the rounded TaxAmt to the rounded AmtBeforeTax; GSTIGST_AMT is
                    ' not written in this region.
                    tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AmtBeforeTax +  TaxAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt   " & " where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"

                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If
            ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.CalMRP = True And STypes.TaxMRPMode = 0 Then 'IF TAX IS CALCULATE BY MRP
                ' Example for Region 1: MainQty 2, ItemMRP 112, IGSTPer 12, no cess, NetPriceMU 90
                ' gives AmtBeforeTax 200 and IGSTAmt 24. The next statement sets NetAmt to 24 + 2
                ' * 90 = 204, and the last one sets TaxAmt to round(204 - 24, 2) = 180. Both cess
                ' amounts use MainQty in every unit case.
                If STypes.Region = 1 Then
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = round((( (MainQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * IGSTPer/100),2) ,CGSTAmt = 0 , SGSTAmt = 0 ,    CessIGSTAmt = round(((MainQty * ItemMRP)/ (IGSTPer  + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100,2) ,  ACessIGSTAmt = round(((MainQty * ItemMRP)/ (IGSTPer  + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100,2)  , TaxAmt = (MainQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100    , NetAmt = (MainQty * NetPriceMU) + ((MainQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100)  where SrNo = " & _
                                GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = round((( (AltQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * IGSTPer/100),2) ,CGSTAmt = 0 , SGSTAmt = 0 ,    CessIGSTAmt = round(((MainQty * ItemMRP)/ (IGSTPer  + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100,2) ,  ACessIGSTAmt = round(((MainQty * ItemMRP)/ (IGSTPer  + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100,2)  , TaxAmt = (altQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100     , NetAmt = (AltQty * NetPriceAU) + ((AltQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100)  where SrNo = " & _
                                GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = round((( (SubQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * IGSTPer/100),2) ,CGSTAmt = 0 , SGSTAmt = 0 ,    CessIGSTAmt = round(((MainQty * ItemMRP)/ (IGSTPer  + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100,2) ,  ACessIGSTAmt = round(((MainQty * ItemMRP)/ (IGSTPer  + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100,2)  , TaxAmt = (SubQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100     , NetAmt = (SubQty * NetPriceSU) + ((SubQty * ItemMRP)/ (IGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100)  where SrNo = " & _
                                GridRowIndex & "  and FormID = '" & FormID & "'"

                    End If
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' NetAmt is rebuilt from the stored tax parts plus MainQty times NetPriceMU,
                    ' replacing the value just written, whatever unit is selected.
                    tmpQry_vchdata = "UPDATE tran2 SET  NetAmt = (IGSTAmt + CGSTAmt + SGSTAmt + CessIGSTAmt +  ACessIGSTAmt) + (MainQty * NetPriceMU)   where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"

                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    ' TaxAmt is derived from the NetAmt just stored, so this statement has to come
                    ' after the NetAmt update.
                    tmpQry_vchdata = "UPDATE tran2 SET  GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt , TaxAmt = round(NetAmt -(IGSTAmt+CGSTAmt+SGSTAmt+CessIGSTAmt+ACessIGSTAmt),2)" & _
                                      "   where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"

                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf STypes.Region = 0 Then
                    ' Region 0 mirrors the above with CGST and SGST in place of IGST. Example:
                    ' MainQty 2, ItemMRP 118, CGSTPer 9, SGSTPer 9, no cess gives AmtBeforeTax
                    ' 200, CGSTAmt 18 and SGSTAmt 18.
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (MainQty *  ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = round(((MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CGSTPer/100,2) , SGSTAmt = round(((MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * SGSTPer/100,2) ,  CessIGSTAmt = round(((MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100,2) ,  ACessIGSTAmt = round(((MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100,2)  , TaxAmt =  (MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100 , NetAmt = (MainQty * NetPriceMU) + ((MainQty *  ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100)  where SrNo = " & _
                            GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (AltQty *  ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = round(((AltQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CGSTPer/100,2) , SGSTAmt = round(((AltQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * SGSTPer/100,2) ,  CessIGSTAmt = round(((MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100,2) ,  ACessIGSTAmt = round(((MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100,2)  , TaxAmt =  (AltQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100 , NetAmt = (AltQty * NetPriceAU) + ((AltQty *  ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100)  where SrNo = " & _
                           GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = (SubQty *  ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100, IGSTAmt = 0 ,CGSTAmt = round(((SubQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CGSTPer/100,2) , SGSTAmt = round(((SubQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * SGSTPer/100,2) , CessIGSTAmt = round(((MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * CessIGSTPer/100,2) ,  ACessIGSTAmt = round(((MainQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) * ACessIGSTPer/100,2)  , TaxAmt =  (SubQty * ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100 , NetAmt = (SubQty * NetPriceSU) + ((SubQty *  ItemMRP)/ (CGSTPer + SGSTPer + CessIGSTPer + ACessIGSTPer + 100) * 100) where SrNo = " & _
                          GridRowIndex & "  and FormID = '" & FormID & "'"
                    End If
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' NetAmt again becomes the stored tax parts plus MainQty times NetPriceMU, so
                    ' TaxAmt below is that figure less the taxes.
                    tmpQry_vchdata = "UPDATE tran2 SET  NetAmt = (IGSTAmt + CGSTAmt + SGSTAmt + CessIGSTAmt +  ACessIGSTAmt) + (MainQty * NetPriceMU)   where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"

                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    tmpQry_vchdata = "UPDATE tran2 SET  GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt , TaxAmt = round(NetAmt -(IGSTAmt+CGSTAmt+SGSTAmt+CessIGSTAmt+ACessIGSTAmt),2)" & _
                                      "   where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"

                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                End If

            ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False Then 'IF TAX IS ADD
                ' Example for Region 1: AmtBeforeTax 1000, IGSTPer 18, CessIGSTPer 1, ACessIGSTPer
                ' 0 gives IGSTAmt 180, CessIGSTAmt 10, TaxAmt 190 and NetAmt 1190. The three
                ' statements run in order because each reads the columns stored by the one before.
                If STypes.Region = 1 Then
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty * NetPriceMU    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = altQty * NetPriceAU    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = SubQty * NetPriceSU    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    Else
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty * NetPriceAllUnit    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    End If
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' Tax amounts are computed unrounded from the AmtBeforeTax stored by the
                    ' statement just run.
                    tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = AmtBeforeTax * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = AmtBeforeTax * CessIGSTPer/100 ,  ACessIGSTAmt = AmtBeforeTax * ACessIGSTPer/100 , TaxAmt = (AmtBeforeTax * IGSTPer/100) + (AmtBeforeTax * CessIGSTPer/100)  + (AmtBeforeTax * ACessIGSTPer/100)    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AmtBeforeTax +  TaxAmt , GSTIGST_AMT = IGSTAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt   " & " where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                ElseIf STypes.Region = 0 Then
                    ' Region 0 computes CGST and SGST from the stored AmtBeforeTax, then sums
                    ' their nudged, rounded values into TaxAmt as in MRP mode 1. For example,
                    ' AmtBeforeTax 1000 with CGSTPer and SGSTPer of 9 gives 90 + 90 = 180 and
                    ' NetAmt 1180.
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty * NetPriceMU    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = altQty * NetPriceAU    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = SubQty * NetPriceSU    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    Else
                        tmpQry_vchdata = "UPDATE tran2 SET AmtBeforeTax = MainQty * NetPriceAllUnit    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    End If
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = 0 ,CGSTAmt = AmtBeforeTax * CGSTPer/100  , SGSTAmt = AmtBeforeTax * SGSTPer/100 ,  CessIGSTAmt = AmtBeforeTax * CessIGSTPer/100 ,  ACessIGSTAmt = AmtBeforeTax * ACessIGSTPer/100     where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"

                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

                    tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = round(SGSTAmt + 0.0000000001," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")  + round(CGSTAmt + 0.0000000001," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ") + round(CessIGSTAmt + 0.0000000001 ," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")  + round(ACessIGSTAmt + 0.0000000001 ," & GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace & ")    where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"

                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ' NetAmt uses the rounded TaxAmt; GSTIGST_AMT is left as the row had it.
                    tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AmtBeforeTax +  TaxAmt , GSTCGST_AMT = CGSTAmt , GSTSGST_AMT = SGSTAmt   " & " where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                    rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                End If

            ElseIf STypes.TaxType = 2 And STypes.TaxInclu = False And STypes.TypeTrans = 0 Then
                tmpQry_vchdata = "UPDATE tran2 SET IGSTAmt = AmtBeforeTax * IGSTPer/100 ,CGSTAmt = 0 , SGSTAmt = 0 ,  CessIGSTAmt = (AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100 , TaxAmt = (AmtBeforeTax * IGSTPer/100) + ((AmtBeforeTax * IGSTPer/100)  * CessIGSTPer/100)  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)


            Else
                ' Reached when the tax type is not 2, or when it is 2 with the price tax-inclusive
                ' but CalMRP on or TypeTrans other than 1. Only TaxAmt and CessIGSTAmt are zeroed;
                ' the other GST amount columns keep their stored values.
                tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = 0 , CessIGSTAmt = 0  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If


            ' For tax types other than 2 with a non-zero price, NetAmt is reset to the Unit cell's
            ' quantity times that unit's stored net price, overriding the first pass. For example,
            ' AltQty 4 and NetPriceAU 25 give 100. A Unit cell matching no unit leaves NetAmt
            ' unchanged.
            If Not STypes.TaxType = 2 And Not CDbl(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAllUnit).Value) = 0 Then
                If GrdTag_Qty = GrdTag_Qty Then
                    If KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET NetAmt = MainQty * NetPriceMu  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET NetAmt = AltQty * NetPriceAU  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    ElseIf KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubUnit).Value Then
                        tmpQry_vchdata = "UPDATE tran2 SET NetAmt = SubQty * NetPriceSU  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                        rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
                    End If
                End If
            End If

            ' This comes after the NetAmt reset, so the stored TaxAmt for tax type 0 takes the
            ' final NetAmt, matching the grid cell set earlier.
            If STypes.TaxType = 0 Then
                tmpQry_vchdata = "UPDATE tran2 SET TaxAmt = NetAmt  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
                rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)
            End If

            ' Each multi-currency column is the stored amount times tmpCurrencyConRate; for
            ' example, NetAmt 1000 at a rate of 0.5 gives 500. It runs after every amount
            ' statement so it converts final values; the same rate was stored in CurrencyRate
            ' earlier.
            tmpQry_vchdata = "UPDATE tran2 SET AmtBeforTax_MultiCurr = AmtBeforeTax * " & tmpCurrencyConRate & ",IGSTAmt_MultiCurr = IGSTAmt * " & tmpCurrencyConRate & ",CessIGSTAmt_MultiCurr = CessIGSTAmt * " & tmpCurrencyConRate & " ,ACessIGSTAmt_MultiCurr = ACessIGSTAmt * " & tmpCurrencyConRate & ",CGSTAmt_MultiCurr = CGSTAmt * " & tmpCurrencyConRate & ",SGSTAmt_MultiCurr = SGSTAmt * " & tmpCurrencyConRate & ",TaxAmt_MultiCurr = TaxAmt * " & tmpCurrencyConRate & ",NetAmt_MultiCurr = NetAmt * " & tmpCurrencyConRate & "  where SrNo = " & GridRowIndex & "  and FormID = '" & FormID & "'"
            rss_vchData = C_EQ.RunTmpSqlQueryExecute(tmpQry_vchdata, 1)

            ' These calls run only after every tran2 statement for the row has executed. The first
            ' three are given the row index; the last three are not.
            CvsetLoadDataFromInsertGrid(GridRowIndex)
            cvset_RowWise(GridRowIndex)
            UpdateGSTSetting(GridRowIndex, 0, True)
            UpdateGSTTax(True)
            UpdateFormTotalLabel(True)
            recbillsun(0, 0)
        End If
        ' This sits outside the UpdateEditable check, so it runs on every call. The edited cell
        ' gets the text currently in txtNumber, formatted to ItemPriceDecimal, rather than
        ' tmpNumberValue.
        KpGridW1.Grid.Rows(GridRowIndex).Cells(GridColIndex).Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.ItemPriceDecimal)

        ' With skipNextColumnIndex the current cell stays selected; DoEvents lets pending window
        ' messages, such as the focus change, be processed before returning.
        If skipNextColumnIndex Then
            KpGridW1.Focus()
            Application.DoEvents()
        Else
            ' CgridIndex starts at the current column, so if no later column qualifies it stays
            ' equal to it.
            Dim J As Int32 = 0
            Dim CgridIndex As Int32
            CgridIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' Scans the current row to the right for the first visible column whose grdTypes entry
            ' is GrdTagInteger. For example, from column 5, with column 6 hidden and column 7 an
            ' integer column, CgridIndex becomes 7.
            For J = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(J).Visible = True And grdTypes(J) = GrdTags.GrdTagInteger) Then
                    CgridIndex = J
                    Exit For
                End If
            Next
            ' Moves to column CgridIndex in the same row when a later column was found from any column
            ' other than 85, or when the found index is above 85. Otherwise it jumps to column 0
            ' of the next row, which must already exist.
            If ((Not KpGridW1.Grid.CurrentCell.ColumnIndex = CgridIndex And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85) Or (CgridIndex > 85)) Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CgridIndex)
                KpGridW1.Focus()
            Else
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                KpGridW1.Focus()
            End If
            ' Focus is set again and messages are pumped twice after the move, whichever cell was
            ' chosen.
            KpGridW1.Focus()
            Application.DoEvents()
            Application.DoEvents()
        End If
    End Sub

End Class
