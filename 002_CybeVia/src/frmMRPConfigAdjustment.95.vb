Partial Public Class frmMRPConfigAdjustment
    ' The item's MRP-wise stock at its material centre and bin up to Dated (ItemMRPWiseDetails of other
    ' vouchers), one list row per MRP and sale prices still in stock: MRP, the sale price VchSalePriceOption
    ' picks, and the quantities; the row Tag holds sale prices 1 to 3 and main/alt/sub quantity ("@@@").
    ' The line's earlier choice is shown in the boxes.
    Private Sub frmMRPConfigAdjustment_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        lblItem.Text = ItemName & " ; " & C_MS.MasterCode2Name(MCCode)
        lblOpnStk.Text = "Amount : " & KPCurrencyFormat(MainAmount, 2)
        MastList.Items.Clear()
        MastList.Columns.Clear()
        For Each H As String In New String() {"Sr.", "MRP", "Sale Price", "Main Qty", "Alt Qty", "Sub Qty"}
            MastList.Columns.Add(H, 100)
        Next
        tmpMainColumnPosition = 3
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select MRP, SalePrice1, SalePrice2, SalePrice3, sum(MainQty) as mq, sum(AltQty) as aq, sum(SubQty) as sq From ItemMRPWiseDetails where itemcode = ? and MasterCode1 = ? and BinCode = ? and vchcode <> ? and Dated <= " & C_MS.getLongDate(Dated) &
            " group by MRP, SalePrice1, SalePrice2, SalePrice3 having sum(MainQty) > 0 order by MRP", 1, ItemCode, MCCode, BINCode, tmpVchCode)
        Do While Not Rs.EOF
            Dim SP() As Double = {Val(Rs.Fields("SalePrice1").Value & ""), Val(Rs.Fields("SalePrice2").Value & ""), Val(Rs.Fields("SalePrice3").Value & "")}
            Dim It As ListViewItem = MastList.Items.Add(CStr(MastList.Items.Count + 1))
            It.SubItems.Add(KPCurrencyFormat(Val(Rs.Fields("MRP").Value & ""), 2))
            It.SubItems.Add(KPCurrencyFormat(If(VchSalePriceOption >= 0 And VchSalePriceOption <= 2, SP(Math.Max(VchSalePriceOption, 0)), tmpMasterSalePrice), 2))
            It.SubItems.Add(KPQuantityFormat(Val(Rs.Fields("mq").Value & ""), ConfInventoryVij.QtyDecimal))
            It.SubItems.Add(KPQuantityFormat(Val(Rs.Fields("aq").Value & ""), ConfInventoryVij.AltQtyDecimal))
            It.SubItems.Add(KPQuantityFormat(Val(Rs.Fields("sq").Value & ""), ConfInventoryVij.SubUnitDecimal))
            It.Tag = Join(New String() {SP(0), SP(1), SP(2), Val(Rs.Fields("mq").Value & ""), Val(Rs.Fields("aq").Value & ""), Val(Rs.Fields("sq").Value & "")}, "@@@")
            Rs.MoveNext()
        Loop
        LoadGridModify(ItemGridSrno)
        If MastList.Items.Count > 0 Then MastList.Items(0).Selected = True
        MastList.Focus()
    End Sub

    ' The save's error trap: the error is written to the trace before the save reports it.
    Private Sub ErrorHandler(ByVal E As ErrObject)
        System.Diagnostics.Trace.WriteLine("frmMRPConfigAdjustment: error " & E.Number & " " & E.Description)
    End Sub
End Class
