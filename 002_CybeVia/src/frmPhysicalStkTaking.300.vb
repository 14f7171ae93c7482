Partial Public Class frmPhysicalStkTaking
    ' The POS barcode box over the item cell: Enter takes the scan as an item name, an item alias or a serial
    ' number's item (as frmInventryVch's box does) and loads that item into the row as Enter on the item list
    ' does. An unknown code gives "No Item Found".
    Private Sub txtItemBarcode_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemBarcode.Text_KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        Dim Code As String = Trim(txtItemBarcode.TextBox1.Text)
        Dim ItemName As String = If(GlobalConstant.C_MS.MasterName2Code(Code.Replace("'", "''"), ConstMasters.Item, 0) > 0, Code, GlobalConstant.C_MS.MasterAlias2Name(Code.Replace("'", "''"), ConstMasters.Item))
        If ItemName = "" Then
            Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select ItemCode From ItemSerialNumer where SerialNo = ?", 1, Code)
            If Not Rs.EOF Then ItemName = GlobalConstant.C_MS.MasterCode2Name(Rs.Fields("ItemCode").Value)
        End If
        ListMasters.LBI.ListBox1.Items.Clear()
        If ItemName <> "" Then ListMasters.LBI.ListBox1.Items.Add(ItemName) : ListMasters.LBI.ListBox1.SelectedIndex = 0
        txtItemBarcode.Visible = False
        GridColEnter_Item_Task_Async(e)
    End Sub
End Class
