Partial Public Class FrmRegisB2B
    ' Works each filled row's tax from its taxable amount and rate (half each to CGST and SGST for a
    ' local party, all to the IGST column for a central one) and totals them in the summary labels
    ' the save compares with the amounts to adjust.
    Private Sub CalcAmt()
        Dim TotTaxable As Double, TotCGST As Double, TotSGST As Double
        For I As Integer = 0 To KpGridV1.Grid.RowCount - 1
            If Len(KpGridV1.Grid.Rows(I).Cells(GrdTag_Account).Value) = 0 Then Exit For
            Dim Taxable As Double = Val(Replace(CStr(KpGridV1.Grid.Rows(I).Cells(GrdTag_Taxable).Value), ",", ""))
            Dim Rate As Double = Val(Replace(CStr(KpGridV1.Grid.Rows(I).Cells(GrdTag_TaxPercent).Value), ",", ""))
            If udtRegB2BRef(0).ActCentral Then
                KpGridV1.Grid.Rows(I).Cells(GrdTag_CGST).Value = FormatNumber(0, 2)
                KpGridV1.Grid.Rows(I).Cells(GrdTag_SGST).Value = FormatNumber(Math.Round(Taxable * Rate / 100, 2), 2)
            Else
                KpGridV1.Grid.Rows(I).Cells(GrdTag_CGST).Value = FormatNumber(Math.Round(Taxable * Rate / 200, 2), 2)
                KpGridV1.Grid.Rows(I).Cells(GrdTag_SGST).Value = FormatNumber(Math.Round(Taxable * Rate / 200, 2), 2)
            End If
            TotTaxable += Taxable
            TotCGST += CDbl(KpGridV1.Grid.Rows(I).Cells(GrdTag_CGST).Value)
            TotSGST += CDbl(KpGridV1.Grid.Rows(I).Cells(GrdTag_SGST).Value)
        Next
        lblTaxable.Text = FormatNumber(TotTaxable, 2, , , TriState.False)
        lblCGST.Text = FormatNumber(TotCGST, 2, , , TriState.False)
        lblSGST.Text = FormatNumber(TotSGST, 2, , , TriState.False)
    End Sub

    Private Sub KpGridV1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        KpGridV1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        GridValueValid = False
        ' No pick list stays open over the newly focused cell.
        ListMaster.Visible = False
        txtUnit.Visible = False
        ListITC.Visible = False
    End Sub

    ' Enter on a typed cell: amounts are reformatted and the totals refreshed, then the cursor goes
    ' to the next column, from ITC (the last) to the next row's account.
    Private Sub KpGridV1_RowColEnter2(ByVal sender As Object)
        Dim Col As Integer = KpGridV1.Grid.CurrentCell.ColumnIndex
        Dim Row As Integer = KpGridV1.Grid.CurrentRow.Index
        If Col = GrdTag_Taxable Or Col = GrdTag_TaxPercent Then
            KpGridV1.Grid.CurrentCell.Value = FormatNumber(Val(Replace(CStr(KpGridV1.Grid.CurrentCell.Value), ",", "")), 2)
            CalcAmt()
        End If
        If Col >= GrdTag_ITC Then
            If Row + 1 < KpGridV1.Grid.RowCount Then KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(Row + 1).Cells(GrdTag_Account)
        Else
            KpGridV1.Grid.CurrentCell = KpGridV1.Grid.Rows(Row).Cells(Col + 1)
        End If
    End Sub
End Class
