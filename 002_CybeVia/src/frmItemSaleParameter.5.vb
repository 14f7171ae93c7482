' Keeps the unit quantities of the current item grid row in step. After a main or alternate
' quantity cell is edited, the other quantities are recalculated from the form's conversion types
' and factors. They are written back as text formatted to the configured decimal places.
Imports ERPLibrary

Partial Public Class frmItemSaleParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ColNumber is only compared, never changed; any other column leaves the row untouched.
    ''' </summary>
    Private Sub GridCellEditCalculateQty(ByRef ColNumber As Integer)
        If ColNumber = GrdTag_MainQty Then
            ' An AltUnit/MainUnit conversion type multiplies by the factor and any other type
            ' divides, so with factor 12 a main quantity of 2 gives 24 here, or 24 gives 2 in the
            ' Else branch.
            If tmpAltContype = AltUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(tmpConFAU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = GlobalConstant.KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFAU), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
            End If

            ' Runs after the alternate cell is refreshed above, because the AltUnit/SubUnit and
            ' fallback cases read that new alternate value.
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
        End If

        ' Editing the alternate quantity leaves the main quantity as it is; only the sub quantity
        ' is rebuilt, with the same four conversion cases.
        If ColNumber = GrdTag_AltQty Then
            ' Here and in the MainUnit/SubUnit case the sub quantity comes from the main cell, so
            ' a new alternate value alone does not change it.
            If tmpSubContype = SubUnit & "/" & MainUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = AltUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value / tmpConFSU), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            ElseIf tmpSubContype = MainUnit & "/" & SubUnit Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value / tmpConFSU), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            Else
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = GlobalConstant.KPQuantityFormat(CStr(tmpConFSU * KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
        End If
    End Sub
End Class
