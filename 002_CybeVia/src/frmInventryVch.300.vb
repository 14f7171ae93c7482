Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ' Enter on a consumed-items cell (numbers typed over a cell go through txtNumberConsumed, which moves on itself): a
    ' row without an item keeps the cursor on its item name; otherwise the column's worker runs and the cursor moves to
    ' the next input column, or a row down after the last one (as KpGridW1_RowColEnter does for the item grid).
    Private Sub KpGridConsumed_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridConsumed.RowColEnter
        If e.KeyCode <> Keys.Enter OrElse KpGridConsumed.Grid.CurrentCell Is Nothing Then Exit Sub
        Dim r As Integer = KpGridConsumed.Grid.CurrentRow.Index, c As Integer = KpGridConsumed.Grid.CurrentCell.ColumnIndex
        If Len(KpGridConsumed.Grid.Rows(r).Cells(GrdTag_ItmName).Value) = 0 Then KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(r).Cells(GrdTag_ItmName) : Exit Sub
        If c = GrdTag_Qty Then EnterKeyGrdTag_Qty_Consumed(r, c)
        If c = GrdTag_SubQty Then EnterKeyGrdTag_SubQty_Consumed(r, c)
        If c = GrdTag_MC Then EnterKeyGrdTag_MC_Consumed(r, c)
        If c = GrdTag_ListPriceMU Then EnterKeyGrdTag_ListPriceMU_Consumed(r, c)
        If c = GrdTag_AfterDiscount Then EnterKeyGrdTag_AfterDiscount_Consumed(r, c)
        If c = GrdTag_RatePerUnit Then EnterKeyGrdTag_RatePerUnit_Consumed(r, c)
        If c = GrdTag_PerUnitSelection Then EnterKeyGrdTag_PerUnitSelection_Consumed(r)
        If c = GrdTag_NetAmt Then EnterKeyGrdTag_NetAmt_Consumed(r, c)
        r = KpGridConsumed.Grid.CurrentRow.Index : c = KpGridConsumed.Grid.CurrentCell.ColumnIndex
        Dim n As Integer = c
        For i As Integer = c + 1 To KpGridConsumed.Grid.ColumnCount - 1
            If KpGridConsumed.Grid.Rows(r).Cells(i).Visible And grdTypes(i) = 1 Then n = i : Exit For
        Next
        If n <> c And (c <> GrdTag_NetAmt Or n > GrdTag_NetAmt) Then
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(r).Cells(n)
        Else
            KpGridConsumed.Grid.CurrentCell = KpGridConsumed.Grid.Rows(r + 1).Cells(0)
        End If
        KpGridConsumed.Focus()
    End Sub

    ' Enter in the consumed grid's barcode box, as txtItemBarcode_Text_KeyDown for the item grid: the item whose name or
    ' alias was scanned, else the item of the scanned serial number, goes on the current consumed row; a serial number
    ' is then taken for the row (BarcodeSrno_Error_Consumed / BarcodeSrno_setting_Consumed).
    Private Sub txtItemBarcodeConsumed_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemBarcodeConsumed.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim Code As String = Trim(txtItemBarcodeConsumed.TextBox1.Text)
        Dim SerialItem As Long = 0
        Dim ItemName As String = BarcodeItemName(Code, SerialItem)
        If ItemName = "" Then txtItemBarcodeConsumed.TextBox1.Text = "" : Exit Sub
        Dim Row As Integer = KpGridConsumed.Grid.CurrentRow.Index
        ListMastersConsumed.TextBox1.Text = ItemName
        tmpEnterFromListMasters = True
        ListMastersConsumed_ItemToRow()
        tmpEnterFromListMasters = False
        If SerialItem > 0 AndAlso Not BarcodeSrno_Error_Consumed(Code, Row, 0, SerialItem) Then BarcodeSrno_setting_Consumed(Code, Row, 0, SerialItem)
        txtItemBarcodeConsumed.Visible = False
        KpGridConsumed.Focus()
        loadGridChanges_Consumed(Row, 0, False)
    End Sub
End Class
