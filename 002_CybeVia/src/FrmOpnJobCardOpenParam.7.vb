' Recomputes the dependent cells of the grid's current row after the user edits one column: it
' converts between main, alternate and sub quantities, and it derives the price, the grid amount
' and the line amount from one another. The edited column picks which blocks run. Strings built as
' "unit/unit" from the unit names pick the conversion direction, and ListPriceAppliedOn picks
' which quantity the price is multiplied by. The code reads shared form state that should already
' hold the current item's values: the conversion factors tmpConFAU and tmpConFSU, the
' conversion-type strings, tmpItemAmount, MainQty and the unit names. The blocks run top to
' bottom, so a later block reads cells that an earlier block has just written.
Partial Public Class FrmOpnJobCardOpenParam
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' ColNumber is only compared against the column tags and is never assigned, so passing it
    ''' ByRef has no effect on the caller. Column tags with no block here leave the row unchanged.
    ''' </summary>
    Private Sub GridCellEditCalculate(ByRef ColNumber As Integer)
        ' A new main quantity flows outward in this order: alternate quantity, amounts priced on
        ' the basis, then sub quantity. The later MainQty block then prices the row again with the
        ' refreshed values.
        If ColNumber = GrdTag_MainQty Then

            ' The conversion type decides whether the factor multiplies or divides. With tmpConFAU
            ' 12, a main quantity of 5 gives an alternate quantity of 60 when the type is
            ' AltUnit/MainUnit and 5/12 otherwise. The result is formatted to the configured
            ' alternate-quantity decimals.
            If tmpAltContype = AltUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFAU, ConfInventoryVij.AltQtyDecimal)
            End If
            ' Scales the item amount by the new main quantity. Item amount 500 over main 10 at a
            ' new main of 4 gives 200. A zero MainQty leaves the amount as it is. This is kept
            ' only when the basis is not 0, 1 or 2.
            If MainQty <> 0 Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat((tmpItemAmount / MainQty) * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)

            ' With basis 0 the price applies to the main quantity, with 1 to the alternate
            ' quantity just recomputed, and with 2 to the sub quantity. The sub quantity is
            ' refreshed only after this step, so here basis 2 still reads the previous sub
            ' quantity.
            If ListPriceAppliedOn = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
            End If
            ' The sub quantity is derived from either the main or the alternate quantity,
            ' depending on which units the type string pairs. With tmpConFSU 4 and type
            ' MainUnit/SubUnit, a main quantity of 20 gives a sub quantity of 5. With type
            ' SubUnit/MainUnit, the same input gives 80.
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, ConfInventoryVij.SubUnitDecimal)
            Else
                ' Any type string that matches none of the three pairs above falls through to
                ' here, and the sub quantity becomes the factor times the alternate quantity.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.SubUnitDecimal)
            End If
        End If
        ' Editing the alternate quantity refreshes only the sub quantity. It uses the same four
        ' conversion cases as the main-quantity path. The main quantity and both amounts keep
        ' their current values.
        If ColNumber = GrdTag_AltQty Then
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU, ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU, ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, ConfInventoryVij.SubUnitDecimal)
            End If
        End If
        ' This runs after the sub quantity has been refreshed, so a basis of 2 now prices on the
        ' new sub quantity. The grid amount is first set to price times main quantity. Bases 0, 1
        ' and 2 then overwrite it, so only another basis keeps this value. That other basis also
        ' keeps the scaled line amount computed earlier.
        If ColNumber = GrdTag_MainQty Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)

            If ListPriceAppliedOn = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
            End If
        End If
        ' A price edit follows the same pattern without changing any quantity. Under a basis other
        ' than 0, 1 or 2, only the grid amount is refreshed, from the main quantity, and the line
        ' amount is left unchanged.
        If ColNumber = GrdTag_GrdPrice Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            If ListPriceAppliedOn = 0 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
            ElseIf ListPriceAppliedOn = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value, 2)
            End If
        End If
        If ColNumber = GrdTag_GrdAmount Then
            ' Gives back the price by dividing by the quantity of the basis, the main quantity when
            ' the basis is not 1 or 2. A zero quantity gives no finite price. The amount itself is
            ' left as typed.
            If ListPriceAppliedOn = 1 Then
                ' With basis 1, a typed amount of 300 over an alternate quantity of 12 gives a
                ' price of 25. The line amount is not updated from the typed grid amount.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value, 2)
            ElseIf ListPriceAppliedOn = 2 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value, 2)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_GrdAmount).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value, 2)
            End If
        End If


    End Sub
End Class
