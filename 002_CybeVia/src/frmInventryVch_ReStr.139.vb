' Fills in a zero quantity on a row of the consumed-items grid by dividing the row's net amount by
' its net price, then carries that quantity into the row's main, Alt and sub unit columns. Every
' value is read from and written back to cells of the same grid row, so the grid is the only
' state. The cells holding unit names, conversion-type strings and factors must already be filled
' before the call. Conversion runs in a fixed order: first the column matching the entered unit is
' set, then a neighbour through one factor, then the last column through the other factor. The
' free quantities follow the same chain.
Partial Public Class frmInventryVch_ReStr
    Inherits Form

    ''' <summary>
    ''' Both stages run only when the gate below passes. rowindex is taken ByRef but never assigned,
    ''' so the caller's variable is left unchanged.
    ''' </summary>
    Private Sub GrdAutuCalculateQty_Consumed(ByRef rowindex As Integer)
        ' The zero test reads the Qty cell of the grid's CurrentRow, while every later read and
        ' write uses rowindex. And, unlike AndAlso, evaluates both operands, so that cell is read
        ' even when VchSer.AutoCalculateQty is off. A non-zero quantity skips the whole method, so
        ' the derived columns are not touched.
        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = 0 And VchSer.AutoCalculateQty Then
            If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                ' Net amount over the all-unit net price gives the quantity in the entered unit:
                ' net amount 500 at price 25 gives 20. The branch only picks the decimal count,
                ' here QtyDecimal for the main unit. No zero-price check is made, so the quotient
                ' goes to KPQuantityFormat as it is. The unit tests run main, then Alt, then sub,
                ' so if two unit-name cells hold the same text, the earlier one wins.
                KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(CDbl(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value) / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                ' Same quotient, rounded to the Alt unit's decimal count.
                KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(CDbl(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value) / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                ' Same quotient, rounded to SubUnitDecimal. If the entered unit matches none of
                ' the three cells, neither this stage nor the next changes the row, because the
                ' next stage tests the same three equalities.
                KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(CDbl(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value) / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If

            ' In the second stage, the unit column the entered unit belongs to receives Qty
            ' directly, and the other two are derived from it. The conversion-type cells hold
            ' "first/second" strings built from unit names. The string's direction decides whether
            ' the factor multiplies or divides.
            If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
                ' Copied without re-rounding, because an auto-filled Qty was already rounded with
                ' QtyDecimal above.
                KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value
                ' Type "Alt/main" means one main unit equals ConFAU Alt units, so Alt is main
                ' times the factor: main 4 with factor 12 gives 48. If the type string matches
                ' neither direction, AltQty and FreeAU keep whatever they held before.
                If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ' The free quantity uses the same factor but goes through KPCurrencyFormat
                    ' with two places, not the unit's quantity decimals. In this main-unit branch
                    ' it reads the FreeQty cell, while the sub-unit cases below read FreeMU.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    ' With "main/Alt" the factor counts main units per Alt unit: main 48 with
                    ' factor 12 gives Alt 4.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                End If

                ' The sub unit may be tied to either the Alt or the main unit, so there are four
                ' possible type strings. This block must follow the Alt block, because its first
                ' two cases read the AltQty and FreeAU just written; running it earlier would
                ' convert from stale values.
                If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    ' "sub/Alt" makes sub equal Alt times the factor: Alt 48 with factor 2 gives
                    ' sub 96.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    ' "Alt/sub" divides instead: Alt 48 with factor 2 gives sub 24.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    ' "sub/main" ties the sub unit directly to the main unit, so MainQty and
                    ' FreeMU are used and the Alt values play no part.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    ' "main/sub" divides main by the factor: main 10 with factor 5 gives sub 2.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                End If

            ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
                ' When the entered unit is the Alt unit, AltQty takes Qty as it is and MainQty is
                ' derived next. The sub quantity comes last, because two of its cases read
                ' MainQty.
                KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value
                If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    ' This is the inverse of the main-unit branch: with "Alt/main" the Alt amount
                    ' is divided by the factor, so Alt 48 at factor 12 gives main 4, rounded to
                    ' QtyDecimal.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    ' "main/Alt" multiplies: Alt 4 at factor 12 gives main 48.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                End If

                ' Same four-way sub conversion as in the main-unit branch. Here the Alt values
                ' come straight from the entry, while the main values were computed just above.
                If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    ' "sub/main" reads the MainQty and FreeMU derived a few lines earlier. If
                    ' ConFTypeAU matched neither direction, those cells still hold their earlier
                    ' values.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    ' "main/sub" divides the derived main quantity by ConFSU.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                End If

            ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
                ' When the entered unit is the sub unit, Qty is re-rounded to SubUnitDecimal
                ' before it is stored, unlike in the other two branches. Conversion then runs
                ' outward: the sub type string decides whether the Alt or the main unit is reached
                ' first. The remaining unit is then derived from that one through ConFAU.
                KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ' With "sub/Alt", one Alt unit holds ConFSU sub units, so Alt is sub divided by
                ' the factor.
                If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    ' For example, sub 24 with factor 6 gives Alt 4.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)

                    ' With the Alt quantity known, the main quantity follows from ConFTypeAU as in
                    ' the Alt branch. This nested test must come after the assignments above
                    ' because it reads the freshly written AltQty and FreeAU.
                    If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        ' Continuing the example, Alt 4 with "Alt/main" factor 2 gives main 2.
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    End If
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    ' "Alt/sub" makes Alt equal sub times the factor: sub 4 with factor 6 gives
                    ' Alt 24. Main is then derived the same way as in the previous case.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)

                    ' This main-unit step is the same as the one in the "sub/Alt" case and depends
                    ' on AltQty being written first.
                    If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    End If
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    ' "sub/main" ties sub to main, so MainQty is reached first: sub 24 with factor
                    ' 6 gives main 4. The Alt quantity is then derived from main.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)

                    ' Here the Alt factor is applied from main toward Alt, so "Alt/main"
                    ' multiplies: main 4 at factor 12 gives Alt 48.
                    If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        ' "main/Alt" divides main by ConFAU: main 48 at factor 12 gives Alt 4.
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    End If
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    ' "main/sub" makes main equal sub times the factor: sub 2 with factor 5 gives
                    ' main 10.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)

                    ' The Alt quantity again follows from the main quantity just computed, in the
                    ' same two directions as above. If ConFTypeAU matches neither, AltQty and
                    ' FreeAU are left unchanged.
                    If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    End If
                End If
            End If
        End If

    End Sub
End Class
