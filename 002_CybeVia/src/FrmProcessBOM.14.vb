Partial Public Class FrmProcessBOM
    ' After the produced item's parameter entry (grid row -1 of ProcessBomParameter), its quantity
    ' becomes the total of the parameter rows' main quantities (V1); with no rows it stays as typed.
    Private Sub PickQty()
        Dim Rs As ADODB.Recordset = C_EQ.RunTmpSqlQueryReturn("SELECT count(*) as n, sum(V1) as q FROM ProcessBomParameter where GridSrNo = -1", 1)
        If Rs.EOF OrElse Val(Rs.Fields("n").Value & "") = 0 Then Exit Sub
        txtQty.TextBox1.Text = KPCurrencyFormat(Val(Rs.Fields("q").Value & ""), 2)
    End Sub
End Class
