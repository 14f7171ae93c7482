Partial Public Class frmVchSerialNoSalesDetails
    Inherits System.Windows.Forms.Form

    ' Serials of the item still in stock at its material centre and bin up to Dated (ItemSerialNumer of other
    ' stock vouchers netting to a positive main quantity), less the grid's other rows (Collection_Reference) and the
    ' serials this voucher's other item lines hold (VchItemSerialNumer of FormID). Tag: SerialNo;Dated;MRP;SalePrice;Warranty;Supplier.
    ' A serial with no sale price of its own shows SrNoAvgPrice.
    Private Sub LoadSerialNoPendingList(ByVal List As ListView, ByVal ItemCode As Long, ByVal MCCode As Long, ByVal BinCode As Long, ByVal VchCode As Long, ByVal Dated As Date, ByVal Collection_Reference As String, ByVal SrNoAvgPrice As Double, ByVal ItemGridSrno As Integer, ByVal FormID As String)
        List.Items.Clear()
        List.Columns.Clear()
        For Each H As String In New String() {"Serial No.", "Dated", "MRP", "Sale Price", "Warranty"}
            List.Columns.Add(H, 100)
        Next
        Dim Taken As New List(Of String)
        For Each T As String In Split(Collection_Reference & "", ",")
            Taken.Add(Replace(Trim(T).Trim("'"c), "''", "'"))
        Next
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select SerialNo From VchItemSerialNumer where FormID = ? and ItemCode = ? and VchItemSN <> ?", 2, FormID, ItemCode, ItemGridSrno)
        Do While Not Rs.EOF
            Taken.Add(Rs.Fields("SerialNo").Value & "")
            Rs.MoveNext()
        Loop
        Rs = GlobalConstant.KP_Query("Select SerialNo, min(Dated) as dt, max(MRP) as mrp, max(SalePrice1) as sp, max(WarrantyMonth) as wm, max(Supplier) as sup From ItemSerialNumer V where ItemCode = ? and MCCode = ? and BinCode = ? and vchcode <> ? and Dated <= " & C_MS.getLongDate(Dated) & frmReportLst.StockVch &
            " group by SerialNo having sum(MainQty) > 0 order by SerialNo", 1, ItemCode, MCCode, BinCode, VchCode)
        Do While Not Rs.EOF
            Dim Sr As String = Rs.Fields("SerialNo").Value & ""
            If Len(Trim(Sr)) > 0 And Not Taken.Contains(Sr) Then
                Dim Price As Double = Val(Rs.Fields("sp").Value & "")
                If Price = 0 Then Price = SrNoAvgPrice
                Dim Dt As String = If(IsDBNull(Rs.Fields("dt").Value), "", Format(Rs.Fields("dt").Value, "dd-MM-yyyy"))
                Dim It As ListViewItem = List.Items.Add(Sr)
                It.SubItems.Add(Dt)
                It.SubItems.Add(KPCurrencyFormat(Val(Rs.Fields("mrp").Value & ""), 2))
                It.SubItems.Add(KPCurrencyFormat(Price, 2))
                It.SubItems.Add(Val(Rs.Fields("wm").Value & ""))
                It.Tag = Join(New String() {Sr, Dt, Val(Rs.Fields("mrp").Value & ""), Price, Val(Rs.Fields("wm").Value & ""), C_MS.MasterCode2Name(CLng(Val(Rs.Fields("sup").Value & "")))}, ";")
            End If
            Rs.MoveNext()
        Loop
    End Sub

    ' The search box over the pending list: Down goes into the list, Enter takes the selected serial, Escape closes both.
    Private Sub txtRefList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Down And SrNoList.Items.Count > 0 Then
            If SrNoList.SelectedItems.Count = 0 Then SrNoList.Items(0).Selected = True
            SrNoList.Focus()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Enter And SrNoList.SelectedItems.Count > 0 Then
            SrNoList_KeyDown(SrNoList, e)
            e.SuppressKeyPress = True
        ElseIf e.KeyCode = Keys.Escape Then
            SrNoList.Visible = False : txtRefList.Visible = False : lblMasterInfo.Visible = False
            KpGridW1.Focus()
            e.SuppressKeyPress = True
        End If
    End Sub

    ' The info box under the list shows the selected serial's details.
    Private Sub SrNoList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If SrNoList.SelectedItems.Count = 0 OrElse SrNoList.SelectedItems(0).Tag Is Nothing Then Exit Sub
        Dim T() As String = Split(SrNoList.SelectedItems(0).Tag, ";")
        lblMasterInfo.Text = "Serial No. : " & T(0) & vbCrLf & "Dated : " & T(1) & vbCrLf & "MRP : " & KPCurrencyFormat(Val(T(2)), 2) & "   Price : " & KPCurrencyFormat(Val(T(3)), 2) & vbCrLf & "Warranty : " & T(4) & " Month(s)" & vbCrLf & "Supplier : " & T(5)
    End Sub
End Class
