Partial Class frmPhysicalStkTaking
    ' One pasted cell (RowI_Value) is a barcode/item for grid row RowI: the item is put on the row's item
    ' column and its settings loaded as when picked, with quantity 1.
    Private Sub insertPasteBarcode_data()
        Dim v As String = Trim(RowI_Value)
        If v = "" OrElse GlobalConstant.C_MS.MasterName2Code(v, ConstMasters.Item, 0) = 0 Then Exit Sub
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowI).Cells(GrdTag_Item)
        ListMasters.TextBox1.Text = v
        Dim t As System.Threading.Tasks.Task(Of Boolean) = LoadNewItemSetting_Task_ixdatixAsync(1)
    End Sub
End Class
