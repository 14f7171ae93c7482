Partial Public Class frmLotNoConfigSale
    ' Lots of the item still in stock at its material centre and bin (BundleUID rows of other vouchers; a sale
    ' stores its quantities negated), less those in Guid (the quoted lots the grid already holds).
    Private Sub LoadAdjustBundle(ByVal List As ListBox, ByVal ItemCode As Long, ByVal VchCode As Long, ByVal Guid As String, ByVal MCCode As Long, ByVal BinCode As Long)
        Dim Taken As New List(Of String)
        For Each T As String In Split(Guid & "", ",")
            Taken.Add(Replace(Trim(T).Trim("'"c), "''", "'"))
        Next
        List.Items.Clear()
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select LotUID From BundleUID where MasterCode1 = ? and MasterCode2 = ? and bincode = ? and vchcode <> ? and LotUID is not null and LotUID <> '' group by LotUID having sum(MainQty) > 0 order by LotUID", 1, ItemCode, MCCode, BinCode, VchCode)
        Do While Not Rs.EOF
            If Not Taken.Contains(Rs.Fields("LotUID").Value & "") Then List.Items.Add(Rs.Fields("LotUID").Value & "")
            Rs.MoveNext()
        Loop
    End Sub

    ' The lot search box: Up/Down move in the list, Enter puts the chosen lot in the cell and fills the row from
    ' it, Escape closes the list.
    Private Sub txtRefList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Up And RefList.SelectedIndex > 0 Then
            RefList.SelectedIndex -= 1 : e.Handled = True
        ElseIf e.KeyCode = Keys.Down And RefList.SelectedIndex < RefList.Items.Count - 1 Then
            RefList.SelectedIndex += 1 : e.Handled = True
        ElseIf e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Then
            txtRefList.Visible = False
            RefList.Visible = False
            If e.KeyCode = Keys.Enter And RefList.SelectedIndex >= 0 Then
                Dim Row As Integer = KpGridW1.Grid.CurrentCell.RowIndex
                KpGridW1.Grid.CurrentCell.Value = RefList.Text
                SetLotUIDInfo(Row, RefList.Text)
                RecalculateGrid()
            End If
            e.SuppressKeyPress = True
            KpGridW1.Focus()
        End If
    End Sub
End Class
