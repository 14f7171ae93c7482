' Derives quantities for a row of the inventory voucher grid (KpGridW1) from its net amount and
' all-unit net price. It then spreads that quantity across the row's main, alternate and sub
' units, using the conversion factor and conversion-type cells stored on the same row. All values
' are read from and written back to grid cells addressed by the GrdTag_ column constants. VchSer
' flags decide which path runs, and GlobalConstant decimal settings decide how results are
' rounded. When a quantity is already present, the routine instead derives the per-unit price from
' NetAmt and hands the row to Update_GridValues, so NetAmt should hold its value before this is
' called.
Imports System.Data.SqlClient
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' rowindex is only read, never reassigned, so passing it ByRef has no effect on the caller.
    ''' The auto-calculation branch writes to the row at rowindex. The zero test and the later
    ''' branches read and write the grid's current row, so the two act on the same row only when the
    ''' caller passes the current row's index.
    ''' </summary>
    Private Sub GrdAutuCalculateQty(ByRef rowindex As Integer)
        ' Auto-calculation runs only when the current row's quantity is zero and the voucher
        ' series enables it. VB's And evaluates both operands, so CurrentRow is dereferenced even
        ' when AutoCalculateQty is False.
        If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = 0) And (VchSer.AutoCalculateQty = True) Then
            ' The quantity is NetAmt divided by the all-unit net price, rounded to the decimal
            ' count of whichever unit the Unit cell names; for example, NetAmt 250 and
            ' NetPriceAllUnit 12.5 give Qty 20. If Unit matches none of the three unit cells, Qty
            ' keeps its value. Nothing here tests NetPriceAllUnit for zero before dividing.
            If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value) / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                ' Same division, rounded with the alternate-unit decimal count.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value) / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                ' Same division, rounded with the sub-unit decimal count.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value) / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If


            ' Second pass: copy Qty into the column of the unit it was entered in, then convert it
            ' to the other two units. Each conversion-type cell names a ratio as two unit names
            ' joined by a slash. The order of those names decides whether the factor multiplies or
            ' divides.
            If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value
                ' Type Alt/Main means ConFAU alternate units per main unit, so AltQty = MainQty ×
                ' ConFAU; for example, MainQty 3 and ConFAU 12 give AltQty 36. A type text
                ' matching neither order leaves AltQty and FreeAU as they were.
                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    ' Free quantities are rounded to a fixed 2 places through the currency
                    ' formatter, not the unit decimal settings. In this branch FreeAU is scaled
                    ' from FreeQty.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    ' Reverse order Main/Alt: ConFAU counts main units per alternate unit, so the
                    ' main quantity is divided; MainQty 3 and ConFAU 2 give AltQty 1.5.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                End If
                ' The sub-unit ratio can be tied to either the alternate or the main unit, so four
                ' orders are tested. The alternate-based ones read AltQty and FreeAU set just
                ' above, which is why the alternate block has to run first.
                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    ' Sub/Alt: ConFSU sub units per alternate unit, so multiply; AltQty 36 with
                    ' ConFSU 10 gives SubQty 360.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    ' Sub/Main and Main/Sub bypass the alternate unit and scale MainQty and FreeMU
                    ' directly.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                End If


            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then

                ' Quantity was entered in the alternate unit, so each alternate ratio is applied
                ' inversely to the main-unit branch. For example, Alt/Main with ConFAU 12 turns
                ' AltQty 36 into MainQty 3.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value
                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                End If
                ' Same four sub-unit rules as the main-unit branch. The Sub/Main and Main/Sub
                ' cases read MainQty and FreeMU computed just above, so this block must stay after
                ' the alternate block.
                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                End If

            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
                ' Quantity was entered in the sub unit and is rounded again with the sub-unit
                ' decimal count before use. The sub-unit ratio is applied first to reach whichever
                ' unit it links to, and the alternate ratio then fills in the remaining unit.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                ' Sub/Alt means ConFSU sub units per alternate unit, so divide: SubQty 24 and
                ' ConFSU 6 give AltQty 4. The nested test then turns that AltQty into MainQty.
                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)

                    ' MainQty comes from the AltQty just computed, so this test has to follow the
                    ' two lines above.
                    If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    End If

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    ' Alt/Sub: ConFSU counts alternate units per sub unit, so the sub quantity is
                    ' multiplied before the main unit is derived from AltQty.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)


                    If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    End If
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    ' Sub/Main: the sub unit links straight to the main unit, so MainQty is found
                    ' first and AltQty is then derived from it. This is the reverse of the chain
                    ' used for Sub/Alt.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)

                    ' Here Alt/Main multiplies, because the conversion runs from the main unit to
                    ' the alternate unit.
                    If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    End If

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    ' Main/Sub: multiply to reach MainQty, then derive AltQty as above. If
                    ' ConFTypeSU matches none of the four orders, only SubQty is set and the main
                    ' and alternate quantities keep their old values.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)

                    If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    End If
                End If

            End If

        ElseIf Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 And (Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value) = 0 Or (VchSer.ItmDiscount = False And VchSer.ItmMarkup = False)) Then 'If rate is blank
            ' A quantity is present and either there is no rate yet or the series allows neither
            ' item discount nor markup; Val reads a blank cell as 0. The all-unit price is NetAmt
            ' divided by Qty without rounding, for example 250 / 20 = 12.5.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value
            ' The rate is overwritten with that same unrounded price, so afterwards RatePerUnit
            ' and NetPriceAllUnit hold equal values.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
            ' Update_GridValues recalculates the row as though NetAmt had just changed. Its first
            ' flag is False here, unlike the discount/markup path below.
            Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_NetAmt, False, True, True, False) 'in Case of Quantity / Qty Change i am calling this func.

        ElseIf Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 Then

            ' Reached when a positive quantity, a nonzero rate and item discount or markup are all
            ' present. Only the net per-unit price is refreshed, rounded to the default currency
            ' decimal places, and RatePerUnit is left unchanged.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ' The first flag is True only on this path; the other arguments match the calls above.
            Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_NetAmt, True, True, True, False) 'in Case of Quantity / Qty Change i am calling this func.
        Else
            ' No positive quantity and no auto-calculation, since Val turns blank or non-numeric
            ' text into 0. No price is touched, and the row is still passed through
            ' Update_GridValues with the same flags as the no-rate path.
            Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_NetAmt, False, True, True, False)
        End If

    End Sub

End Class
