' Works out a grid row's quantity from its net amount and net price per unit when automatic
' quantity calculation is on, then converts that quantity and the free quantity into the item's
' main, alternate and sub units. The conversion-type cells hold "X/Y" unit-pair text, and the
' orientation that matches decides whether the factor multiplies or divides. When a positive
' quantity is already present, the method instead works backward from net amount to net price and
' hands the row to Update_GridValues. Within each unit branch the alternate step runs before the
' sub step, and the sub-unit branch derives its second quantity from the one it has just written.
Imports BarcodeLib.Barcode
Imports System.Security.AccessControl
Imports System.Data.OleDb

Partial Public Class frmInventryVch_ReStr
    Inherits Form


    ''' <summary>
    ''' Fills in the unit quantities of the row at rowindex, or recomputes price from an existing
    ''' quantity; rowindex is only read, never reassigned. The gating tests and both price branches
    ''' use the grid's CurrentRow instead of rowindex, so CurrentRow must not be Nothing when this
    ''' is called.
    ''' </summary>
    Private Sub GrdAutuCalculateQty(ByRef rowindex As Integer)
        ' Auto-calculation runs only when the current row's quantity is still zero and the voucher
        ' series enables it. Every other state falls through to the price branches at the end.
        If (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value = 0) And VchSer.AutoCalculateQty Then
            'check purchase & sales Quantity Ok
            If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                ' Quantity = net amount / net price per unit, rounded with the decimal setting of
                ' the unit the row is entered in. For example, a net amount of 250 at a net price
                ' of 12.5 gives 20, rounded with QtyDecimal places because the row's unit is the
                ' main unit. The divisor is expected to be nonzero, and nothing here checks it.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value) / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.QtyDecimal)
            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                ' Same division for a row entered in the alternate unit, rounded with
                ' AltQtyDecimal.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value) / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.AltQtyDecimal)
            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                ' Same division for a row entered in the sub unit, rounded with SubUnitDecimal. If
                ' the row's unit equals none of the three, no quantity is written, and the
                ' conversion block below also does nothing because it tests the same equalities.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value = GlobalConstant.KPQuantityFormat(CDbl(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetAmt).Value) / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_NetPriceAllUnit).Value, ConfInventoryVij.SubUnitDecimal)
            End If

            ' Conversion block: the unit the row is entered in becomes the source, and the other
            ' two unit quantities are derived from it, each together with its free-quantity
            ' counterpart.
            If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
                ' Row entered in the main unit: MainQty copies Qty directly, and the alternate and
                ' sub quantities are derived from it.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value
                ' A conversion type "A/B" with factor F means A = B × F. "Alt/Main" therefore
                ' multiplies: with ConFAU 12, a main quantity of 2 gives an alternate quantity of
                ' 24. If ConFTypeAU matches neither orientation, AltQty and FreeAU keep whatever
                ' they held before.
                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                    ' The free quantity in the alternate unit uses the same factor, but
                    ' KPCurrencyFormat rounds it to 2 places rather than to a quantity decimal
                    ' setting. The main-unit free figure is read from FreeQty here.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    ' Reverse orientation "Main/Alt": alt = main / ConFAU, so with factor 12 a
                    ' main quantity of 24 gives 2 alternate units.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                End If

                ' The sub unit can be tied either to the alternate unit or to the main unit, so
                ' four text forms are tried in turn. The two alternate-based forms read the AltQty
                ' and FreeAU values written just above, so this block must stay after the
                ' alternate step.
                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    ' "Sub/Alt": sub = alt × ConFSU. For example, 24 alternate units with a factor
                    ' of 10 give 240 sub units.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    ' "Alt/Sub": sub = alt / ConFSU.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    ' "Sub/Main": the sub quantity comes straight from the main quantity, and its
                    ' free part comes from the main-unit free figure FreeMU.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    ' "Main/Sub": sub = main / ConFSU, so 240 main units with factor 10 give 24
                    ' sub units.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                End If

            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
                ' Row entered in the alternate unit: AltQty copies Qty, and the main quantity is
                ' worked back from it using the inverse of the rule in the main-unit branch.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value
                ' Under "Alt/Main", alt = main × ConFAU, so main = alt / ConFAU. With factor 12,
                ' 24 alternate units give 2 main units.
                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    ' Under "Main/Alt", main = alt × ConFAU.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                End If

                ' The sub-unit conversion is the same as in the main-unit branch. AltQty is the
                ' value just copied from Qty, and MainQty was derived in the step above.
                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)
                End If

            ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Unit).Value Then
                ' Row entered in the sub unit: SubQty takes Qty re-rounded to SubUnitDecimal. The
                ' sub-unit conversion type decides whether the alternate or the main quantity is
                ' derived first, and the remaining one is then derived from it.
                KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_Qty).Value, ConfInventoryVij.SubUnitDecimal)
                ' "Sub/Alt" means sub = alt × ConFSU, so alt = sub / ConFSU. For example, 240 sub
                ' units with factor 10 give 24 alternate units.
                If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)

                    ' With AltQty now known, the main quantity follows from the alternate
                    ' conversion exactly as in the alternate-unit branch.
                    If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    End If

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    ' "Alt/Sub" means alt = sub × ConFSU, so the alternate quantity is a product
                    ' here.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)

                    ' Main is again derived from the alternate quantity just written.
                    If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.QtyDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    End If

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                    ' "Sub/Main": main = sub / ConFSU. In this case and the next, the alternate
                    ' quantity is derived from main afterwards, which reverses the order of the
                    ' two cases above.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)

                    ' With MainQty known, the alternate quantity follows the main-unit branch's
                    ' rule: "Alt/Main" multiplies, "Main/Alt" divides.
                    If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    End If

                ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubUnit).Value Then
                    ' "Main/Sub": main = sub × ConFSU.
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_SubQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeSU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFSU).Value, 2)

                    ' Alternate quantity derived from the main quantity just written, using the
                    ' same two orientations.
                    If KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value * KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    ElseIf KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltUnit).Value Then
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_MainQty).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
                        KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeAU).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_FreeMU).Value / KpGridW1.Grid.Rows(rowindex).Cells(GrdTag_ConFAU).Value, 2)
                    End If
                End If
            End If
        ElseIf Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 And (Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value) = 0 Or VchSer.ItmDiscount = False And VchSer.ItmMarkup = False) Then
            ' Reached when the current row has a positive quantity and either no rate is entered
            ' or the series enables neither item discount nor markup. VB's And binds tighter than
            ' Or in that test. Net price = net amount / quantity, left unrounded here; for
            ' example, 250 / 20 = 12.5.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value) / (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value)
            ' The rate per unit is overwritten with that net price, so both cells hold the same
            ' value after this branch.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RatePerUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value
            ' Update_GridValues is told the net amount is the changed column. Its first flag is
            ' False here, as in the zero-quantity call below.
            Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_NetAmt, False, True, True, False)
        Else
            ' Reached in two cases: the quantity is positive but a rate exists and discount or
            ' markup is enabled; or the quantity is zero or negative and auto-calculation did not
            ' apply.
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value) > 0 Then
                ' Net price is recomputed from net amount and quantity and rounded to the
                ' configured currency decimals. Unlike the branch above, RatePerUnit is not
                ' overwritten.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetPriceAllUnit).Value = GlobalConstant.KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_NetAmt).Value / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Qty).Value, ConfDefaultInfoVij.CurrencyDecimalPlace)
                ' This is the only call in the method that passes True as the first
                ' Update_GridValues flag.
                Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_NetAmt, True, True, True, False)
            Else
                ' With no positive quantity no division is attempted. The row is only refreshed
                ' from its net amount.
                Update_GridValues(KpGridW1.Grid.CurrentRow.Index, GrdTag_NetAmt, False, True, True, False)
            End If
        End If
    End Sub

End Class
