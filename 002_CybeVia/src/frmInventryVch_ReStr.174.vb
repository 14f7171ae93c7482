' Fills the current row of the voucher grid KpGridW1 with list prices, rate per unit, material
' centre, GST and cess rates for the item held in Itm. LoadNewItem_Grid_F first chooses the sale
' or purchase pricing path from the txtMode text and InventryVchtype. It then derives the main,
' alternate and sub unit prices from one stored price, using the conversion factors and the
' conversion-type text already in the row. Tax rates come from TaxCat and STypes, and later
' sections read cells that earlier sections wrote, so the order of the sections matters. The index
' of the filled row is left in the form field tmpR1.
Imports System.Data.OleDb
Imports DBOperations.AccConnection
Imports DBOperations.InvConnection
Imports DBOperations.ADOOpr
Imports System.Math

Partial Public Class frmInventryVch_ReStr
    Inherits Form

    ''' <summary>
    ''' Every read and write goes through KpGridW1.Grid.CurrentRow, so a current row must exist when
    ''' this runs; with none, the first CurrentRow.Index access throws. Itm, TaxCat, STypes and
    ''' vchData must already hold the item, its tax category and the voucher settings, because
    ''' nothing here loads them. Cells already in the row, such as the unit names, the
    ''' conversion-type texts, PerUnitSelection and NetPriceAllUnit, are read as inputs.
    ''' </summary>
    Private Sub LoadNewItem_Grid_F()

        ' AppOn selects the sale price path. The mode text must not be Purchase Return Challan,
        ' and either the mode is Sales Return Challan or InventryVchtype is one of the listed sale
        ' types. Types 40, 41, 5 and 31 also appear in the purchase list below, but this test runs
        ' first, so they take sale prices unless the mode is Purchase Return Challan. VB And/Or
        ' evaluate every operand; only the parentheses fix the grouping.
        Dim AppOn As Boolean = (txtMode.TextBox1.Text <> "Purchase Return Challan") And (txtMode.TextBox1.Text = "Sales Return Challan" Or InventryVchtype = 9 Or InventryVchtype = 29 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3)
        If AppOn = True Then
            ' SalePriceAppON picks the stored sale price the row starts from: 0 starts from
            ' MainSalePrice, 1 from AltSalePrice, 2 from SubSalePrice, and 3 copies the price of
            ' the unit named by DefUnitSale. Any other value leaves every list price cell as it
            ' was.
            If Itm.SalePriceAppON = 0 Then
                ' Every price written in this method passes through KPCurrencyFormat with
                ' ItemPriceDecimal, so each cell holds what that call returns for the raw Itm
                ' value.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(Itm.MainSalePrice, ConfInventoryVij.ItemPriceDecimal)
                ' The alternate-unit price is derived only when DefUnitSale is 1; any other
                ' default unit zeroes the AU and SU cells instead.
                If Itm.DefUnitSale = 1 Then
                    ' The conversion direction comes from the ConFTypeAU text, matched against the
                    ' row's unit names joined with a slash. With Alt/Main, the main price is a
                    ' multiple of the alternate price, so it is divided: MainSalePrice 120 and
                    ' AltConFact 12 give 10. If the text matches neither order, ListPriceAU keeps
                    ' whatever it held.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat((Itm.MainSalePrice / Itm.AltConFact), ConfInventoryVij.ItemPriceDecimal)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                        ' Main/Alt is the reverse direction: 120 with factor 12 gives 1440 per
                        ' alternate unit.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat((Itm.MainSalePrice * Itm.AltConFact), ConfInventoryVij.ItemPriceDecimal)
                    End If
                Else
                    ' SU is zeroed on this path only; when DefUnitSale is 1, SU keeps the value
                    ' the row already held.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
                End If
            ElseIf Itm.SalePriceAppON = 1 Then
                ' Alternate-unit pricing: AU holds the stored alternate price, the other two cells
                ' are cleared, and MU is then derived back from AltSalePrice.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(Itm.AltSalePrice, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
                ' Same direction rule as above, applied from the other side: with Alt/Main,
                ' AltSalePrice 10 and AltConFact 12 give a main price of 120. If the text matches
                ' neither order, MU stays at the zero just written.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat((Itm.AltSalePrice * Itm.AltConFact), ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    ' Main/Alt divides instead: AltSalePrice 1440 with factor 12 gives 120.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat((Itm.AltSalePrice / Itm.AltConFact), ConfInventoryVij.ItemPriceDecimal)
                End If
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
            ElseIf Itm.SalePriceAppON = 2 Then
                ' Sub-unit pricing: SU holds SubSalePrice, and AU and MU start at zero; the
                ' branches below fill them according to the ConFTypeSU text. These branches
                ' compare against GrdTag_Unit, not the GrdTag_MainUnit used in the paths above.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(Itm.SubSalePrice, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
                ' Sub/Unit: MU is the SU cell value times SubConFact, read back from the cell just
                ' written rather than from Itm. Example: sub price 2 and SubConFact 10 give MU 20.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value * Itm.SubConFact, ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    ' Alt/Sub: the alternate price is the sub price divided by SubConFact, so sub
                    ' price 2 with factor 5 gives 0.4. MU is then derived from that AU through
                    ' AltConFact and the ConFTypeAU direction.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat((Itm.SubSalePrice / Itm.SubConFact), ConfInventoryVij.ItemPriceDecimal)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                        ' CDbl turns the stored AU cell value back into a number before the
                        ' multiplication; Alt/Unit with AU 0.4 and AltConFact 10 gives MU 4.
                        ' Unit/Alt divides instead, and a text matching neither order leaves MU at
                        ' zero.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * Itm.AltConFact, ConfInventoryVij.ItemPriceDecimal)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / Itm.AltConFact, ConfInventoryVij.ItemPriceDecimal)
                    End If

                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    ' Unit/Sub: the main price is the sub price divided by SubConFact, so 2 with
                    ' factor 10 gives 0.2. AU is still zero at this point and is filled by the
                    ' recalculation after this block.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value / Itm.SubConFact, ConfInventoryVij.ItemPriceDecimal)
                Else
                    ' Any other ConFTypeSU text, including an empty one, is handled as the
                    ' sub-to-alternate direction. AU becomes SubSalePrice times SubConFact, for
                    ' example 2 times 5 gives 10, and MU follows from AU as in the Alt/Sub branch.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat((Itm.SubSalePrice * Itm.SubConFact), ConfInventoryVij.ItemPriceDecimal)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * Itm.AltConFact, ConfInventoryVij.ItemPriceDecimal)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / Itm.AltConFact, ConfInventoryVij.ItemPriceDecimal)
                    End If
                End If
                ' After every ConFTypeSU branch, AU is recomputed from the final MU. This fills AU
                ' in the Sub/Unit and Unit/Sub branches, where it was still zero; in the other
                ' branches it gives back the AU already set, up to the cell formatting. Example:
                ' MU 20, Alt/Unit and AltConFact 4 give AU 5, while Unit/Alt would give 80.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) / Itm.AltConFact, ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) * Itm.AltConFact, ConfInventoryVij.ItemPriceDecimal)
                End If
            ElseIf Itm.SalePriceAppON = 3 Then
                ' Mode 3 writes only the cell of the default sale unit plus ListPriceAllUnit. The
                ' other unit cells keep what the row already held, and a DefUnitSale outside 0 to
                ' 2 writes nothing.
                If Itm.DefUnitSale = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(Itm.MainSalePrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(Itm.MainSalePrice, ConfInventoryVij.ItemPriceDecimal)
                ElseIf Itm.DefUnitSale = 1 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(Itm.AltSalePrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(Itm.AltSalePrice, ConfInventoryVij.ItemPriceDecimal)
                ElseIf Itm.DefUnitSale = 2 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(Itm.SubSalePrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(Itm.SubSalePrice, ConfInventoryVij.ItemPriceDecimal)
                End If
            End If
        Else
            ' Reached only when the sale test fails. Purchase Return Challan mode always lands
            ' here, because it forces the sale test false, and it always passes this test; so does
            ' any listed purchase type. If neither test passes, no list price is written, and the
            ' row keeps its earlier values for the sections below.
            AppOn = (txtMode.TextBox1.Text = "Sales Return Challan" Or txtMode.TextBox1.Text = "Purchase Return Challan" Or InventryVchtype = 2 Or InventryVchtype = 28 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10)
            If AppOn = True Then
                ' PurPriceAppON mirrors SalePriceAppON for MainPurPrice, AltPurPrice and
                ' SubPurPrice, with DefUnitPur in place of DefUnitSale.
                If Itm.PurPriceAppON = 0 Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(Itm.MainPurPrice, ConfInventoryVij.ItemPriceDecimal)
                    ' The alternate price is derived only when DefUnitPur is 1, using the same
                    ' ConFTypeAU direction rule as the sale path: MainPurPrice 60 with AltConFact
                    ' 6 gives 10 for Alt/Main and 360 for Main/Alt.
                    If Itm.DefUnitPur = 1 Then
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat((Itm.MainPurPrice / Itm.AltConFact), ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat((Itm.MainPurPrice * Itm.AltConFact), ConfInventoryVij.ItemPriceDecimal)
                        End If
                    Else
                        ' Only AU is zeroed here; unlike the matching sale branch, SU is left as
                        ' the row had it.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
                    End If
                ElseIf Itm.PurPriceAppON = 1 Then
                    ' Alternate-unit purchase pricing follows the sale branch step for step: AU
                    ' takes AltPurPrice, MU and SU are cleared, and MU is then derived from
                    ' AltPurPrice through AltConFact.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(Itm.AltPurPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat((Itm.AltPurPrice * Itm.AltConFact), ConfInventoryVij.ItemPriceDecimal)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat((Itm.AltPurPrice / Itm.AltConFact), ConfInventoryVij.ItemPriceDecimal)
                    End If
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
                ElseIf Itm.PurPriceAppON = 2 Then
                    ' Sub-unit purchase pricing follows the sale branch with SubPurPrice. AU and
                    ' MU start at zero and are filled through the ConFTypeSU and ConFTypeAU
                    ' directions.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
                    'PurPriceAppON =2 Condi Then set desired Unit Sub To Common else set Master Table Base
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(Itm.SubPurPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(0, ConfInventoryVij.ItemPriceDecimal)
                    ' Sub/Unit multiplies the stored SU value by SubConFact; the Unit/Sub branch
                    ' further down divides it instead.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value * Itm.SubConFact, ConfInventoryVij.ItemPriceDecimal)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        ' Alt/Sub: AU is SubPurPrice divided by SubConFact, and MU then follows
                        ' from that AU through AltConFact.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat((Itm.SubPurPrice / Itm.SubConFact), ConfInventoryVij.ItemPriceDecimal)
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * Itm.AltConFact, ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / Itm.AltConFact, ConfInventoryVij.ItemPriceDecimal)
                        End If

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value / Itm.SubConFact, ConfInventoryVij.ItemPriceDecimal)
                    Else
                        ' Fallback for any other ConFTypeSU text: AU is SubPurPrice times
                        ' SubConFact, so a sub price of 3 with factor 4 gives 12. MU is then
                        ' derived from that AU.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat((Itm.SubPurPrice * Itm.SubConFact), ConfInventoryVij.ItemPriceDecimal)
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) * Itm.AltConFact, ConfInventoryVij.ItemPriceDecimal)
                        ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value) / Itm.AltConFact, ConfInventoryVij.ItemPriceDecimal)
                        End If
                    End If
                    ' AU is recomputed from the final MU. This fills AU when the Sub/Unit or
                    ' Unit/Sub branch left it at zero.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) / Itm.AltConFact, ConfInventoryVij.ItemPriceDecimal)
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value) * Itm.AltConFact, ConfInventoryVij.ItemPriceDecimal)
                    End If
                ElseIf Itm.PurPriceAppON = 3 Then
                    ' Mode 3 on the purchase side writes all three unit prices, not only the
                    ' default one as the sale side does. ListPriceAllUnit then takes the price of
                    ' the unit named by DefUnitPur, and nothing is written to it when DefUnitPur
                    ' is outside 0 to 2.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(Itm.MainPurPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value = GlobalConstant.KPCurrencyFormat(Itm.AltPurPrice, ConfInventoryVij.ItemPriceDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value = GlobalConstant.KPCurrencyFormat(Itm.SubPurPrice, ConfInventoryVij.ItemPriceDecimal)
                    If Itm.DefUnitPur = 0 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(Itm.MainPurPrice, ConfInventoryVij.ItemPriceDecimal)
                    ElseIf Itm.DefUnitPur = 1 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(Itm.AltPurPrice, ConfInventoryVij.ItemPriceDecimal)
                    ElseIf Itm.DefUnitPur = 2 Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(Itm.SubPurPrice, ConfInventoryVij.ItemPriceDecimal)
                    End If
                End If
            End If
        End If

        '^^^^^^^^^^*****Below Section for apply Materila centre code 201 in case of Value not find******************^^^^^^^^^^

        If InventryVchtype = 6 Or InventryVchtype = 8 Then
            If txtMatCent2.TextBox1.Visible = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = txtMatCent2.TextBox1.Text
            ElseIf Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value) = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Visible = True Then
                ' The fallback applies only when the header box is hidden and the MC cell is
                ' visible and empty; Len of an empty or Nothing value is 0. A row that already has
                ' a material centre keeps it.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = GlobalConstant.C_MS.MasterCode2Name(201)
            End If
        Else
            ' For other types, the visibility of txtMatCent only decides whether vchData.MatCent
            ' applies. That code is turned into its name through MasterCode2Name, and the box text
            ' itself is not copied.
            If txtMatCent.TextBox1.Visible = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = GlobalConstant.C_MS.MasterCode2Name(vchData.MatCent)
            ElseIf Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value) = 0 And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Visible = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MC).Value = GlobalConstant.C_MS.MasterCode2Name(201)
            End If
        End If
        '^^^^^^^^^^^^*****Above Section for apply Materila centre code 201 in case of Value not find*****************^^^^^^^^^^^
        If STypes.TaxType <> 0 And TaxCat.BasisCondition = 20 And TaxCat.BasisAmt <= CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value) And TaxCat.TaxChange = True Then
            ' The Orginal cells and the working percent cells receive the same rate. The
            ' NetPriceAllUnit compared above is the value the row held on entry, since this method
            ' writes that cell only further down.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.BasisIGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.BasisCGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.BasisSGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = TaxCat.BasisIGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = TaxCat.BasisCGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = TaxCat.BasisSGST
        ElseIf STypes.TaxType <> 0 And TaxCat.BasisCondition = 19 And TaxCat.BasisAmt <= CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value) And TaxCat.TaxChange = True Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.TaxIGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.TaxCGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.TaxSGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = TaxCat.TaxIGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = TaxCat.TaxCGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = TaxCat.TaxSGST
        ElseIf STypes.TaxType <> 0 And TaxCat.BasisCondition = 20 And TaxCat.BasisAmt >= CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value) And TaxCat.TaxChange = True Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.TaxIGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.TaxCGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.TaxSGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = TaxCat.TaxIGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = TaxCat.TaxCGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = TaxCat.TaxSGST
        ElseIf STypes.TaxType <> 0 And TaxCat.BasisCondition = 19 And TaxCat.BasisAmt >= CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value) And TaxCat.TaxChange = True Then
            ' Condition 19 below BasisAmt takes the Basis rates.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.BasisIGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.BasisCGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.BasisSGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = TaxCat.BasisIGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = TaxCat.BasisCGST
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = TaxCat.BasisSGST

        ElseIf STypes.TaxType <> 0 And TaxCat.TaxChange = True Then
            ' Any other BasisCondition with TaxChange set falls back to the _ForVch rates. These
            ' are the same values the final Else writes when TaxType is 0 or TaxChange is off.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.BasisIGST_ForVch
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.BasisCGST_ForVch
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.BasisSGST_ForVch
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = TaxCat.BasisIGST_ForVch
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = TaxCat.BasisCGST_ForVch
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = TaxCat.BasisSGST_ForVch

        Else
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_IGST).Value = TaxCat.BasisIGST_ForVch
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_CGST).Value = TaxCat.BasisCGST_ForVch
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_OrginalTaxCategory_SGST).Value = TaxCat.BasisSGST_ForVch

            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value = TaxCat.BasisIGST_ForVch
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CGSTPer).Value = TaxCat.BasisCGST_ForVch
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SGSTPer).Value = TaxCat.BasisSGST_ForVch
        End If
        ' Cess rates are written only when both the tax category and the global GST configuration
        ' enable them; otherwise the cess cells keep their previous values.
        If TaxCat.EnableCess = True And GlobalConstant.ConfGSTVij.EnableCess = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessIGSTPer).Value = TaxCat.SpecifyCessRate
        If TaxCat.EnableACess = True And GlobalConstant.ConfGSTVij.EnableAddCess = True Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ACessIGSTPer).Value = TaxCat.SpecifyACessRate
        ' A cess posting account already set to a nonzero value is kept; a zero or Nothing value
        ' is replaced with the fixed default code.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessAccPost).Value = 0 Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessAccPost).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_CessAccPost).Value = 1115
        ' Same rule for the additional cess account, with its own default code.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ACessAccPost).Value = 0 Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ACessAccPost).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ACessAccPost).Value = 1116

        '&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&
        'TAx Inclusive MRP for Running Grid
        '&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&
        If InventryVchtype = 9 Or InventryVchtype = 29 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            ' Removes tax from a tax-inclusive item price when the voucher type itself is not
            ' tax-inclusive. It reads the IGSTPer cell filled by the tax section above, so that
            ' section must run first.
            If Itm.TaxInclusiveSale = True And STypes.TaxInclu = False Then
                ' TaxTypes 3 through 7 skip this adjustment, so MU keeps the value from the
                ' pricing section.
                If STypes.TaxType <> 3 And STypes.TaxType <> 7 And STypes.TaxType <> 4 And STypes.TaxType <> 6 And STypes.TaxType <> 5 Then
                    ' Strips IGST from the gross price: MainSalePrice 118 with IGSTPer 18 gives
                    ' 118 / 118 * 100 = 100. Only MU and NetPriceAllUnit change; AU and SU keep
                    ' the prices derived before this step.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(((Itm.MainSalePrice / (100 + KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value))) * 100, ConfInventoryVij.ItemPriceDecimal)
                    ' NetPriceAllUnit gets the same tax-free figure, which the currency step below
                    ' may overwrite again.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(((Itm.MainSalePrice / (100 + KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value))) * 100, ConfInventoryVij.ItemPriceDecimal)
                End If
            End If
            ' Rate per unit follows the sale mode. Mode 0 keeps the unit already in
            ' PerUnitSelection and copies MU or AU to match; if the selection equals neither unit
            ' name, RatePerUnit is not changed. Modes 1 to 3 also set PerUnitSelection.
            If Itm.SalePriceAppON = 0 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                    ' A selection equal to MainUnit takes MU, including any tax stripping done
                    ' just above.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value, ConfInventoryVij.ItemPriceDecimal)
                End If
            ElseIf Itm.SalePriceAppON = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
            ElseIf Itm.SalePriceAppON = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
            ElseIf Itm.SalePriceAppON = 3 Then
                ' Mode 3 selects GrdTag_Unit and takes its rate from ListPriceAllUnit, which the
                ' pricing section filled with the default unit's price.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 28 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            ' The purchase side of the tax-inclusive step uses the same formula, so MainPurPrice
            ' 112 with IGSTPer 12 gives 100. It applies for every TaxType, without the 3 to 7
            ' exclusion used for sales.
            If Itm.TaxInclusivePur = True And STypes.TaxInclu = False Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(((Itm.MainPurPrice / (100 + KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value))) * 100, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(((Itm.MainPurPrice / (100 + KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_IGSTPer).Value))) * 100, ConfInventoryVij.ItemPriceDecimal)
            End If
            ' Mode 0 here also sets PerUnitSelection to the main unit, unlike the sale side, which
            ' keeps the existing selection.
            If Itm.PurPriceAppON = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
            ElseIf Itm.PurPriceAppON = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
            ElseIf Itm.PurPriceAppON = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
            ElseIf Itm.PurPriceAppON = 3 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_PerUnitSelection).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Unit).Value
            End If
        End If
        ' ListPriceAllUnit is overwritten with the chosen rate for every voucher type. When
        ' neither type list matched, it takes whatever RatePerUnit the row already held.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value, ConfInventoryVij.ItemPriceDecimal)

        '&&&&&&&&&&&&&&&&&&END
        'MultiCurrency

        If InventryVchtype = 9 Or InventryVchtype = 29 Or InventryVchtype = 11 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
            ' When currency conversion is on, MU and NetPriceAllUnit are recomputed from the raw
            ' item price divided by tmpCurrencyConRate, replacing the tax-inclusive adjustment
            ' above: MainSalePrice 500 at rate 50 gives 10. RatePerUnit and ListPriceAllUnit were
            ' filled before this step and are not changed here.
            If GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyConversionFactor = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(Itm.MainSalePrice / GlobalConstant.tmpCurrencyConRate, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(Itm.MainSalePrice / GlobalConstant.tmpCurrencyConRate, ConfInventoryVij.ItemPriceDecimal)
            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 28 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 6 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or InventryVchtype = 4 Or InventryVchtype = 39 Or InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
            ' Purchase counterpart using MainPurPrice; only the same two cells change.
            If GlobalConstant.ConfAcctVij.udtAccountMultiCurConfigDet.CurrecyConversionFactor = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value = GlobalConstant.KPCurrencyFormat(Itm.MainPurPrice / GlobalConstant.tmpCurrencyConRate, ConfInventoryVij.ItemPriceDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(Itm.MainPurPrice / GlobalConstant.tmpCurrencyConRate, ConfInventoryVij.ItemPriceDecimal)
            End If
        End If
        ' Clears the shared EnterkeyForDllProcess flag once all price and tax cells are in place.
        GlobalConstant.EnterkeyForDllProcess = False
        ' The net price cells for each unit start equal to the final list prices, so NetPriceMU
        ' reflects any tax stripping or currency conversion applied to MU above.
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceMU).Value, ConfInventoryVij.ItemPriceDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceAU).Value, ConfInventoryVij.ItemPriceDecimal)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ListPriceSU).Value, ConfInventoryVij.ItemPriceDecimal)

        ' Keeps the index of the row just filled in the form field tmpR1.
        tmpR1 = KpGridW1.Grid.CurrentRow.Index

    End Sub

End Class
