' A voucher row of the voucher-listing reports carries {vchcode, vchtype, seriescode} in its Tag; Enter or a double-click
' on it opens that voucher for modification through OpenVch. Rows without a voucher (opening, totals) have no Tag, nor
' opening vouchers (vchtype 0, which OpenVch reads as an account master code).
Partial Class frmReportLst
    Private Shared Function VchTag(ByVal rs As ADODB.Recordset) As Object
        If Val(rs.Fields("vchtype").Value & "") = 0 Then Return Nothing
        Return New Long() {CLng(rs.Fields("vchcode").Value), Val(rs.Fields("vchtype").Value & ""), Val(rs.Fields("seriescode").Value & "")}
    End Function

    Private Sub MastList_KeyDown(sender As Object, e As KeyEventArgs) Handles MastList.KeyDown
        If e.KeyCode = Keys.Enter Then MastList_DoubleClick(sender, e)
    End Sub

    Private Sub MastList_DoubleClick(sender As Object, e As EventArgs) Handles MastList.DoubleClick
        If MastList.FocusedItem Is Nothing OrElse MastList.FocusedItem.Tag Is Nothing Then Exit Sub
        Dim V As Long() = MastList.FocusedItem.Tag, At As Integer = MastList.FocusedItem.Index
        If Not OpenVchQC(V) Then OpenVch(V(0), V(1), V(2))
        ' The report is loaded again to show the voucher as saved, unless "Don't Refresh Report After Data Modification" is ticked.
        If checkRefreshed.Checked Then Exit Sub
        frmReportLst_Load(Me, EventArgs.Empty)
        If At < MastList.Items.Count Then MastList.Items(At).Selected = True : MastList.Items(At).Focused = True
    End Sub
End Class
