Partial Public Class frmMRPConfig
    ' The cell editor opened by KpGridW1_RowColKeyPress: Enter writes the number into the cell, derives the row's other cells from it, refreshes the totals and moves on; Esc drops the entry.
    Private Sub txtqty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            txtNumber.Visible = False
            KpGridW1.Focus()
            Exit Sub
        End If
        If e.KeyCode <> Keys.Enter Then Exit Sub
        If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
        Dim Col As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim Deci As Integer = 2
        If Col = GrdTag_MainQty Then Deci = ConfInventoryVij.QtyDecimal
        If Col = GrdTag_AltQty Then Deci = ConfInventoryVij.AltQtyDecimal
        If Col = GrdTag_SubQty Then Deci = ConfInventoryVij.SubUnitDecimal
        KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(Val(txtNumber.TextBox1.Text), Deci)
        GridCellEditCalculate(Col)
        RecalculateGrid()
        txtNumber.Visible = False
        EnterKey_NotValid = False
        KpGridW1.Focus()
        KpGridW1_RowColEnter(KpGridW1, New System.Windows.Forms.KeyEventArgs(Keys.Enter))
    End Sub
End Class
