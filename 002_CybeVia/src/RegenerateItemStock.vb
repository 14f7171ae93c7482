' Regenerate Master Files (Item): the items' stock-location rows (MasterBinItem) of every voucher are rebuilt from
' its item lines where they disagree, through the MC/Bin regenerate (frmRegenrateMCBin.RegenrateMCBinVchs). Esc / X
' stop a run, otherwise close; F2 / OK run.
Partial Class RegenerateItemStock
    Private tmpQuitProcess As Boolean

    Private Sub RegenerateItemStock_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then lblClose_Click(sender, e)
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        If ProgBar.Visible Then tmpQuitProcess = True Else Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        If ProgBar.Visible Then Exit Sub
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select vchcode From Tran1 order by dated, vchcode", 1)
        Dim Codes As New List(Of Long)
        Do While Not Rs.EOF
            Codes.Add(CLng(Rs.Fields("vchcode").Value)) : Rs.MoveNext()
        Loop
        tmpQuitProcess = False
        frmRegenrateMCBin.RegenrateMCBinVchs(Me, Codes, ProgBar, lblTotalVch, Function() tmpQuitProcess)
        Me.Close()
    End Sub
End Class
