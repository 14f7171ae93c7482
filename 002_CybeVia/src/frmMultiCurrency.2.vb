Partial Public Class frmMultiCurrency
    ' Esc closes; F2 or Alt+S saves.
    Private Sub frmMultiCurrency_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F2 Or (e.KeyCode = Keys.S And e.Alt) Then
            cmdSave_Click(sender, e)
        End If
    End Sub

    ' The rows are kept in udtRefresh as they are entered; saving hands the filled ones (up to the
    ' first without a currency, as Load reads them) to the account's working copies frmAccount
    ' loads them into, then closes.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        recalculate()
        Dim N As Integer = 0
        If IsArray(udtRefresh.udtRefreshMasterMultiCurrOp) Then
            Do While N <= UBound(udtRefresh.udtRefreshMasterMultiCurrOp)
                If udtRefresh.udtRefreshMasterMultiCurrOp(N).Currency = 0 Then Exit Do
                N += 1
            Loop
        End If
        ReDim GlobalConstant.udtMasterMultiCurrOpning(Math.Max(N - 1, 0))
        ReDim GlobalConstant.tmp_UdtAccMaster.OpnMultiCurr(Math.Max(N - 1, 0))
        For i As Integer = 0 To N - 1
            With udtRefresh.udtRefreshMasterMultiCurrOp(i)
                GlobalConstant.udtMasterMultiCurrOpning(i).SrNo = i + 1
                GlobalConstant.udtMasterMultiCurrOpning(i).Currency = .Currency
                GlobalConstant.udtMasterMultiCurrOpning(i).OpBalCurr = .OpBalCurr
                GlobalConstant.udtMasterMultiCurrOpning(i).DC = .DC
                GlobalConstant.udtMasterMultiCurrOpning(i).OpBalRs = .OpBalRs
                GlobalConstant.tmp_UdtAccMaster.OpnMultiCurr(i).SrNo = i + 1
                GlobalConstant.tmp_UdtAccMaster.OpnMultiCurr(i).Currency = .Currency
                GlobalConstant.tmp_UdtAccMaster.OpnMultiCurr(i).OpBalCurr = .OpBalCurr
                GlobalConstant.tmp_UdtAccMaster.OpnMultiCurr(i).DC = .DC
                GlobalConstant.tmp_UdtAccMaster.OpnMultiCurr(i).OpBalRs = .OpBalRs
            End With
        Next
        Me.Close()
    End Sub
End Class
