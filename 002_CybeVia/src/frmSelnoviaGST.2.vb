Partial Public Class frmSelnoviaGST
    ' The amount allocated over the reference rows (shown under the amount column) and what of
    ' tmpAmount is left on account.
    Private Sub reCalculate()
        Dim Tot As Double
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(GrdTag_Ref).Value) = 0 Then Exit For
            Tot = Tot + Val(Replace(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value & "", ",", ""))
        Next
        lblCrDr_Amt.Text = KPCurrencyFormat(Tot, 2)
        OnAccountAmount = tmpAmount - Tot
    End Sub
End Class
