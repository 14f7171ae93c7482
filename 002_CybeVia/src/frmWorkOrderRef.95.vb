Partial Public Class frmWorkOrderRef
    ' The item's references still pending for this record type (VchItemRef opening rows, method KhataMain, of the
    ' party, whose quantities less what other vouchers adjusted are not nil), other than this voucher's and those
    ' already in the grid: ref. no., due date, main, alt and sub qty.
    Private Function LoadMIRECRef(ByVal List_obj As ListBox, ByVal Master_Code As Long) As Boolean
        List_obj.Items.Clear()
        Dim Taken As New List(Of String)
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            If Len(Trim(R.Cells(GrdTag_RefNo).Value & "")) > 0 Then Taken.Add(Trim(R.Cells(GrdTag_RefNo).Value & ""))
        Next
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select r.Refno, r.DueDate, (Select sum(a.MainQty) From VchItemRef as a where a.refcode = r.refcode and a.vchcode <> ?) as mq, " &
            "(Select sum(a.AltQty) From VchItemRef as a where a.refcode = r.refcode and a.vchcode <> ?) as aq, (Select sum(a.SubQty) From VchItemRef as a where a.refcode = r.refcode and a.vchcode <> ?) as sq " &
            "From VchItemRef as r where r.method = ? and r.ItemCode = ? and r.RecType = ? and r.PartyCode = ? and r.vchcode <> ? order by r.DueDate, r.Refno", 1,
            Vchcode, Vchcode, Vchcode, CInt(GlobalConstant.Enum_RefMethod.KhataMain), Master_Code, RecTypeID, PartyCode, Vchcode)
        Do While Not Rs.EOF
            Dim RefNo As String = Trim(Rs.Fields("Refno").Value & "")
            If Val(Rs.Fields("mq").Value & "") <> 0 And Not Taken.Contains(RefNo) Then
                List_obj.Items.Add(Microsoft.VisualBasic.Left(RefNo, 25).PadRight(26) & If(IsDate(Rs.Fields("DueDate").Value), Format(CDate(Rs.Fields("DueDate").Value), "dd-MM-yyyy"), "").PadRight(11) &
                    KPQuantityFormat(Val(Rs.Fields("mq").Value & ""), ConfInventoryVij.QtyDecimal).PadLeft(14) & KPQuantityFormat(Val(Rs.Fields("aq").Value & ""), ConfInventoryVij.AltQtyDecimal).PadLeft(14) &
                    KPQuantityFormat(Val(Rs.Fields("sq").Value & ""), ConfInventoryVij.SubUnitDecimal).PadLeft(14))
            End If
            Rs.MoveNext()
        Loop
        Return List_obj.Items.Count > 0
    End Function

    ' True when the item-row picker already holds this row number.
    Private Function IsSrFound(ByVal ItemSrno As Object) As Boolean
        Return txtItemRow.ListBox1.Items.Contains(ItemSrno & "") OrElse txtItemRow.ListBox1.Items.Contains(ItemSrno)
    End Function

    ' Marks (GrdTag_RefUsed 1) the grid's references that other vouchers have already adjusted against.
    Private Sub CheckUsedRefrences()
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            If Val(R.Cells(GrdTag_RefCode).Value & "") = 0 Then Exit For
            Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select count(*) as n From VchItemRef where refcode = ? and method <> ? and vchcode <> ?", 1, CLng(Val(R.Cells(GrdTag_RefCode).Value & "")), CInt(GlobalConstant.Enum_RefMethod.KhataMain), Vchcode)
            R.Cells(GrdTag_RefUsed).Value = If(Not Rs.EOF AndAlso Val(Rs.Fields("n").Value & "") > 0, 1, 0)
        Next
    End Sub
    ' The reference search box: Up/Down move in the list; Enter puts the chosen entry (the item row, or the
    ' ref. no. of a reference line) in the row's item-row or ref. no. cell; Escape closes the list.
    Private Sub txtRefList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefList.KeyDown
        If e.KeyCode = Keys.Up And RefList.SelectedIndex > 0 Then
            RefList.SelectedIndex -= 1 : e.Handled = True
        ElseIf e.KeyCode = Keys.Down And RefList.SelectedIndex < RefList.Items.Count - 1 Then
            RefList.SelectedIndex += 1 : e.Handled = True
        ElseIf e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Then
            txtRefList.Visible = False
            RefList.Visible = False
            If e.KeyCode = Keys.Enter And RefList.SelectedIndex >= 0 Then KpGridW1.Grid.CurrentRow.Cells(If(KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemSrno, GrdTag_ItemSrno, GrdTag_RefNo)).Value = Trim(Microsoft.VisualBasic.Left(RefList.Text, 25))
            e.SuppressKeyPress = True
            KpGridW1.Focus()
        End If
    End Sub
End Class
