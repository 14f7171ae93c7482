Partial Public Class frmVchJobIDAdjRef
    ' RefCode and pending main/alt/sub quantity of each line of RefList, by its index.
    Private PendingJobs As New List(Of Double())

    ' The party's job IDs still pending for this item (VchJobDetails of other vouchers: record type 803 for
    ' voucher types 11 and 9, 801 otherwise, whose v3 sums above zero), less those already in the grid.
    ' One line each: job ID, due date, pending main quantity.
    Private Function LoadMIRECRef(ByVal List As ListBox, ByVal Master_Code As Long) As Boolean
        List.Items.Clear()
        PendingJobs.Clear()
        Dim Taken As New List(Of Long)
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            If Val(R.Cells(GrdTag_RefCode).Value & "") <> 0 Then Taken.Add(CLng(Val(R.Cells(GrdTag_RefCode).Value & "")))
        Next
        Dim RecType As Long = If(Vchtype = 11 Or Vchtype = 9, 803, 801)
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select JobID, Refcode, sum(v3) as tmq, sum(v8) as taq, sum(v13) as tsq, (Select max(v.DueDated) From VchJobDetails as v where v.refcode = VchJobDetails.refcode and v.method = 1) as dd " &
            "From VchJobDetails where RecType = ? and MasterCode1 = ? and MasterCode2 = ? and vchcode <> ? group by JobID, Refcode having sum(v3) > 0 order by JobID", 1, RecType, Master_Code, PartyCode, Vchcode)
        Do While Not Rs.EOF
            Dim Ref As Long = CLng(Val(Rs.Fields("Refcode").Value & ""))
            If Not Taken.Contains(Ref) Then
                List.Items.Add(Microsoft.VisualBasic.Left(Rs.Fields("JobID").Value & "", 20).PadRight(21) & If(IsDBNull(Rs.Fields("dd").Value), "", Format(Rs.Fields("dd").Value, "dd-MM-yyyy")).PadRight(11) & KPQuantityFormat(Val(Rs.Fields("tmq").Value & ""), ConfInventoryVij.QtyDecimal).PadLeft(14))
                PendingJobs.Add(New Double() {Ref, Val(Rs.Fields("tmq").Value & ""), Val(Rs.Fields("taq").Value & ""), Val(Rs.Fields("tsq").Value & "")})
            End If
            Rs.MoveNext()
        Loop
        Return List.Items.Count > 0
    End Function

    ' The job search box: Up/Down move in the list; Enter takes the chosen job into the current row with its
    ' pending quantity; Escape closes the list.
    Private Sub txtRefList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Up And RefList.SelectedIndex > 0 Then
            RefList.SelectedIndex -= 1 : e.Handled = True
        ElseIf e.KeyCode = Keys.Down And RefList.SelectedIndex < RefList.Items.Count - 1 Then
            RefList.SelectedIndex += 1 : e.Handled = True
        ElseIf e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Then
            txtRefList.Visible = False
            RefList.Visible = False
            If e.KeyCode = Keys.Enter And RefList.SelectedIndex >= 0 And RefList.SelectedIndex < PendingJobs.Count Then
                Dim Row As Integer = KpGridW1.Grid.CurrentCell.RowIndex
                Dim J() As Double = PendingJobs(RefList.SelectedIndex)
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_RefCode).Value = CLng(J(0))
                SetJobIDInfo(Row)
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(J(1), 2)
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(J(2), 2)
                KpGridW1.Grid.Rows(Row).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(J(3), 2)
                RecalculateGrid()
            End If
            e.SuppressKeyPress = True
            KpGridW1.Focus()
        End If
    End Sub
End Class
