Partial Public Class frmFetchPendingOrderVch
    ' OK beside the target material centre (voucher type 5): with the centre chosen, on to the pending list.
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Me.MastList.Items.Count > 0 Then
            Me.MastList.TopItem.Selected = True
            Me.MastList.Focus()
        Else
            Me.Button2.Focus()
        End If
    End Sub
End Class
