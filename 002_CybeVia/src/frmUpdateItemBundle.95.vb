Partial Public Class frmUpdateItemBundle
    ' Puts the filled rows' per-unit quantities (set raw as AltQty / MainQty and SubQty / MainQty) in each
    ' unit's configured decimals, as the rows loaded from BundleUID are shown and saved.
    Private Sub RecalculateGrid()
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            If Not R.IsNewRow AndAlso CStr(R.Cells(Grdtag_MainQty).Value & "") <> "" Then
                R.Cells(Grdtag_MainQty).Value = KPQuantityFormat(Val(R.Cells(Grdtag_MainQty).Value & ""), GlobalConstant.ConfInventoryVij.QtyDecimal)
                R.Cells(Grdtag_AltQty).Value = KPQuantityFormat(Val(R.Cells(Grdtag_AltQty).Value & ""), GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                R.Cells(Grdtag_SubQty).Value = KPQuantityFormat(Val(R.Cells(Grdtag_SubQty).Value & ""), GlobalConstant.ConfInventoryVij.SubUnitDecimal)
            End If
        Next
    End Sub
End Class
