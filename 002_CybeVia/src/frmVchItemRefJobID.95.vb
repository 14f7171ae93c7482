Partial Public Class frmVchItemRefJobID
    ' The item's references still pending for this voucher's kind (VchItemRef method 1 rows of the record type
    ' LoadGridBinModify reads for Vchtype/MIRecType, whose quantities less what other vouchers adjusted are not
    ' nil), other than this voucher's and those already in the grid: ref. no., date, main, alt and sub qty.
    Private Function LoadMIRECRef(ByVal List_obj As ListBox, ByVal Master_Code As Long) As Boolean
        List_obj.Items.Clear()
        Dim RecType As Long
        If Vchtype = 26 Or Vchtype = 27 Then
            RecType = 5
        ElseIf Vchtype = 12 Or Vchtype = 13 Then
            RecType = 4
        ElseIf Vchtype = 11 And MIRecType = 16 Then
            RecType = 16
        ElseIf Vchtype = 4 And MIRecType = 17 Then
            RecType = 17
        ElseIf (Vchtype = 11 Or Vchtype = 4) And MIRecType <> 0 Then
            RecType = 3
        ElseIf Vchtype = 9 Or Vchtype = 2 Or Vchtype = 5 Then
            RecType = 1
        ElseIf Vchtype = 11 Or Vchtype = 4 Then
            RecType = If(Vchtype = 11, 6, 7)
        ElseIf Vchtype = 32 Then
            RecType = 15
        ElseIf Vchtype = 31 Then
            RecType = 10
        Else
            Return False
        End If
        Dim Taken As New List(Of String)
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            If Len(Trim(R.Cells(GrdTag_RefNo).Value & "")) > 0 And Not (KpGridW1.Grid.CurrentCell IsNot Nothing AndAlso R.Index = KpGridW1.Grid.CurrentCell.RowIndex) Then Taken.Add(Trim(R.Cells(GrdTag_RefNo).Value & ""))
        Next
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select r.Refno, r.Dated, (Select sum(a.MainQty) From VchItemRef as a where a.refcode = r.refcode and a.vchcode <> ?) as mq, " &
            "(Select sum(a.AltQty) From VchItemRef as a where a.refcode = r.refcode and a.vchcode <> ?) as aq, (Select sum(a.SubQty) From VchItemRef as a where a.refcode = r.refcode and a.vchcode <> ?) as sq " &
            "From VchItemRef as r where r.method = 1 and r.ItemCode = ? and r.RecType = ? and r.vchcode <> ? order by r.Dated, r.Refno", 1, Vchcode, Vchcode, Vchcode, Master_Code, RecType, Vchcode)
        Do While Not Rs.EOF
            Dim RefNo As String = Trim(Rs.Fields("Refno").Value & "")
            If Val(Rs.Fields("mq").Value & "") <> 0 And Not Taken.Contains(RefNo) Then
                List_obj.Items.Add(Microsoft.VisualBasic.Left(RefNo, 25).PadRight(26) & If(IsDate(Rs.Fields("Dated").Value), Format(CDate(Rs.Fields("Dated").Value), "dd-MM-yyyy"), "").PadRight(11) &
                    KPQuantityFormat(Val(Rs.Fields("mq").Value & ""), ConfInventoryVij.QtyDecimal).PadLeft(14) & KPQuantityFormat(Val(Rs.Fields("aq").Value & ""), ConfInventoryVij.AltQtyDecimal).PadLeft(14) &
                    KPQuantityFormat(Val(Rs.Fields("sq").Value & ""), ConfInventoryVij.SubUnitDecimal).PadLeft(14))
            End If
            Rs.MoveNext()
        Loop
        Return List_obj.Items.Count > 0
    End Function

    ' The day and time the item master is loaded for: today, and the time as hhmmss.
    Private Function GetSQLDateToday() As Date
        Return Today
    End Function
    Private Function GetSQLTimeNow() As Integer
        Return CInt(Format(Now, "HHmmss"))
    End Function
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
