' Fills in one row of KpGridConsumed when its quantity is still zero and VchSer.AutoCalculateQty
' is set. It first divides the row's NetAmt by NetPriceAllUnit to get Qty in the unit the row has
' selected, then copies Qty into that unit's own column (MainQty, AltQty or SubQty) and derives
' the other two through the row's conversion factors. Each factor type cell holds two unit names
' joined as "X/Y", meaning the X quantity equals the Y quantity times the factor, and the
' FreeMU/FreeAU/FreeSU cells are converted with the same factors. After the guard, every cell read
' and write goes to the row at rowindex, so the order of the assignments decides which freshly
' computed value feeds the next.
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' rowindex is passed ByRef but never assigned here, so the caller's variable comes back
    ''' unchanged. Nothing is returned; results land in the row's Qty, MainQty, AltQty, SubQty and
    ''' Free* cells, and any cell whose branch does not match keeps its previous value.
    ''' </summary>
    Private Sub GrdAutuCalculateQty_Consumed(ByRef rowindex As Integer)
        ' The zero test reads the row that currently has focus, not rowindex, while every later
        ' step uses rowindex. The And operator does not short-circuit, so VchSer.AutoCalculateQty
        ' is read even when the quantity is non-zero. A non-zero quantity on the focused row skips
        ' all of the work below.
        If KpGridConsumed.Grid.Rows(KpGridConsumed.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = 0 And VchSer.AutoCalculateQty Then
            ' Qty is NetAmt over NetPriceAllUnit, rounded to the decimal count configured for
            ' whichever unit the row uses; for example, NetAmt 500 at NetPriceAllUnit 25 gives 20.
            ' MainUnit is tested first, so if MainUnit and AltUnit hold the same name the
            ' QtyDecimal rounding wins. If Unit matches none of the three names, Qty keeps its
            ' value.
            If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                ' CDbl on NetAmt makes this a floating-point division before KPQuantityFormat
                ' rounds it to QtyDecimal places.
                KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(CDbl(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value) / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(CDbl(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value) / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                ' Same division as the two branches above, differing only in using SubUnitDecimal
                ' for the rounding.
                KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(CDbl(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value) / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
            ' Second stage: the quantity is copied into the column of the unit it is in, and the
            ' other two columns are derived from it. The three branches test the same Unit cell in
            ' the same order as the first stage, so they pick the same unit, and none runs when
            ' Unit names no unit.
            If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
                ' MainQty takes Qty without further rounding, because this branch only runs when
                ' the first stage already formatted Qty with QtyDecimal.
                KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value
                ' Type strings are compared to unit names joined with a slash. Under
                ' "AltUnit/MainUnit", AltQty is MainQty times ConFAU; with ConFAU 12, MainQty 2
                ' gives AltQty 24. If ConFTypeAU names neither order, AltQty and FreeAU keep
                ' whatever they held.
                If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ' Free quantities use the same factor but go through KPCurrencyFormat with a
                    ' fixed 2 decimals rather than a configured unit decimal. In this branch
                    ' FreeAU is derived from the FreeQty cell.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    ' The reversed type divides instead: MainQty 2 with ConFAU 12 gives 2 / 12,
                    ' formatted with AltQtyDecimal (0.17 at two places).
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                End If
                ' ConFTypeSU can pair SubUnit with either AltUnit or MainUnit. The two AltUnit
                ' pairings derive SubQty from AltQty, so the ConFTypeAU block above must run
                ' first; the two MainUnit pairings use MainQty.
                If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    ' "SubUnit/AltUnit" with ConFSU 6: AltQty 24 gives SubQty 144, and FreeSU
                    ' likewise comes from the FreeAU value just computed.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    ' "SubUnit/MainUnit" with ConFSU 10: MainQty 3 gives SubQty 30, while the
                    ' "MainUnit/SubUnit" branch below would give 0.3.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    ' FreeSU here comes from the FreeMU cell, which this branch never writes, so
                    ' it reflects whatever that cell already held.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                End If
            ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
                ' AltUnit branch: AltQty takes Qty unchanged and MainQty is solved backwards from
                ' it, so each factor is applied the other way round from the MainUnit branch.
                KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value
                If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    ' Under "AltUnit/MainUnit", MainQty is AltQty divided by ConFAU, e.g. 24 / 12
                    ' = 2, rounded with QtyDecimal.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    ' FreeMU is derived from the existing FreeAU cell, not from FreeQty as in the
                    ' MainUnit branch.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                End If
                ' Same four ConFTypeSU pairings as in the MainUnit branch. The MainUnit pairings
                ' read the MainQty computed just above, so this block has to stay after the
                ' ConFTypeAU block.
                If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    ' FreeSU is scaled from FreeMU, which in this branch was derived from FreeAU a
                    ' few lines above when ConFTypeAU matched.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                End If
            ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
                ' SubUnit branch: Qty is formatted again with SubUnitDecimal before being stored.
                ' ConFTypeSU decides whether AltQty or MainQty is solved first, and the other is
                ' then derived from it through ConFTypeAU, so the nesting order matters. If
                ' ConFTypeSU matches none of the four pairings, only SubQty is written here.
                KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    ' "SubUnit/AltUnit" means SubQty equals AltQty times the factor, so AltQty is
                    ' SubQty divided by ConFSU; with ConFSU 6, SubQty 30 gives AltQty 5.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                    ' With AltQty known, MainQty follows from ConFAU exactly as in the AltUnit
                    ' branch. If ConFTypeAU names neither order, MainQty and FreeMU stay as they
                    ' were.
                    If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    End If
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    ' "AltUnit/SubUnit" multiplies instead: SubQty 30 with ConFSU 6 gives AltQty
                    ' 180.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                    If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    End If
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    ' For the MainUnit pairings MainQty is solved first and AltQty is then derived
                    ' from it, the reverse of the order used by the AltUnit pairings above.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                    If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    End If
                ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    ' "MainUnit/SubUnit": MainQty is SubQty times ConFSU, e.g. 4 × 25 = 100,
                    ' rounded with QtyDecimal.
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                    If KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        ' "MainUnit/AltUnit" divides: MainQty 100 with ConFAU 12 gives AltQty 100
                        ' / 12, rounded to AltQtyDecimal places (8.33 at two).
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridConsumed.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    End If
                End If
            End If
        End If
    End Sub

End Class
