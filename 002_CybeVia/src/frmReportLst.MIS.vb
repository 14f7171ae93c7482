' frmReportLst's fund flow statement: each balance-sheet group's change over the period as a source or an application
' of funds, with the change in stock and the period's net profit or loss.
Partial Class frmReportLst
    ' The primary groups the Balance Sheet (frmGridViewReportLst) shows, liabilities then assets, each with its opening
    ' (master opening and postings before SDate) and closing balance (at EDate): a credit movement is a source of funds,
    ' a debit movement an application. The stock, valued as the Balance Sheet values it, and the net profit (the revenue
    ' accounts' movement with the change in stock, as the Profit & Loss Account works it out) complete the two sides.
    Private Sub LoadFundsFlow()
        RepColumns("Fund Flow Statement", "Particulars", "Opening", "Closing", "Sources", "Applications")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Tot(1) As Double, Rev As Double
        Dim Row As Action(Of String, Double, Double) = Sub(Name, Op, Mv)
                                                           If Math.Round(Math.Abs(Op) + Math.Abs(Mv), 2) = 0 Then Exit Sub
                                                           If Mv < 0 Then Tot(0) -= Mv Else Tot(1) += Mv
                                                           MastList.Items.Add(New ListViewItem({Name, BalText(Op), BalText(Op + Mv), If(Mv < 0, Format(-Mv, "0.00"), ""), If(Mv > 0, Format(Mv, "0.00"), "")}))
                                                       End Sub
        For Each G As Long In {101, 106, 103, 110, 108, 104, 105, 102, 107, 109}
            Dim Name As String = GlobalConstant.C_MS.MasterCode2Name(G), Sub1 As String = "(Select sum(Amount) From Tran2 T Where T.mastercode1 = M.code And T.trantype = 0" & NotCancelled
            Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select sum(M.V1 * (Case When M.V6 = 2 Then -1 Else 1 End)) as MOp, sum(" & Sub1 & " And T.dated < ?)) as Bef, sum(" & Sub1 & " And T.dated >= ? And T.dated <= ?)) as Mov From Master1 M Where M.mastertype = 2 And M.parentgrp In (" & getAccGrp(Name) & "-1)", 1, SDate, SDate, EDate)
            If G = 109 Then Rev = Val(rs.Fields("Mov").Value & "") Else Row(Name, Val(rs.Fields("MOp").Value & "") + Val(rs.Fields("Bef").Value & ""), Val(rs.Fields("Mov").Value & ""))
        Next
        Dim OpStk As Double = frmGridViewReportLst.StockValue(SDate.AddDays(-1)), ClStk As Double = frmGridViewReportLst.StockValue(EDate)
        Row("Closing Stock", OpStk, ClStk - OpStk)
        Dim NP As Double = ClStk - OpStk - Rev
        Row(If(NP >= 0, "Net Profit", "Net Loss"), 0, -NP)
        MastList.Items.Add(New ListViewItem({"Total", "", "", Format(Tot(0), "0.00"), Format(Tot(1), "0.00")}))
    End Sub
End Class
