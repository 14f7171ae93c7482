Partial Class frmPaymentReceipt
    ' One grid row as its own Payment or Receipt against the Mode account, in the Payment or Receipt series
    ' (SaveMultiEntryRow, FrmMultiEntry.91.vb).
    Private Sub SaveMultiEntryVch(ByVal Row As Integer, ByVal VchType As Integer)
        SaveMultiEntryRow(KpGridW1.Grid.Rows(Row), VchType, txtMode.TextBox1.Text, If(VchType = Vch_Payment, txtPaymentSeries, txtReceiptSeries).TextBox1.Text, txtDateNepali.TextDateBefore, "", "", 0)
    End Sub
End Class
