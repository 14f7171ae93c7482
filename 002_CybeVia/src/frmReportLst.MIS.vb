' frmReportLst's fund flow statement (each balance-sheet group's change over the period as a source or an application
' of funds, with the change in stock and the period's net profit or loss) and the multi company results.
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

    ' Each company of the data directory (the COMP* folders the Open Company list shows) with a year file of the open
    ' year (DBFY): its name and its sales, purchases, gross and net profit of the period as its own Trading and Profit &
    ' Loss Accounts give them. Each is read through connections of its own, opened (GlobalConntion.KP_OpenConn) on the
    ' open company's connection strings with the other company's files; the open company's connections stay as they are.
    Private Sub LoadMultiCompany()
        RepColumns("Multi Company Results", "Company", "Sales", "Purchases", "Gross Profit", "Net Profit")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Tot(3) As Double, Source As Func(Of String, String, String) = Function(CS, File) CS.Substring(0, InStr(1, CS, "Data source", CompareMethod.Text) - 1) & "Data source = " & File
        For Each CompDir As String In IO.Directory.GetDirectories(CurrentDataPath & "\", "COMP*")
            If Not IO.File.Exists(CompDir & "\" & DBFY) OrElse Not IO.File.Exists(CompDir & "\db.dds") Then Continue For
            Dim Comp As New ADODB.Connection, Year As New ADODB.Connection, R As Double()
            GlobalConntion.KP_OpenConn(Comp, Source(GlobalConntion.KP_Conn.ConnectionString, CompDir & "\db.dds"))
            GlobalConntion.KP_OpenConn(Year, Source(GlobalConntion.KP_DBFY_Conn.ConnectionString, CompDir & "\" & DBFY))
            Using F As New frmGridViewReportLst
                R = F.Results(Year, SDate, EDate)
            End Using
            Dim Row As New List(Of String) From {GlobalConstant.KP_Query(Comp, "Select name From CompanyInfo Order By SrNo Desc").Fields("name").Value & ""}
            Comp.Close() : Year.Close()
            For i As Integer = 0 To 3 : Tot(i) += R(i) : Row.Add(Format(R(i), "0.00")) : Next
            MastList.Items.Add(New ListViewItem(Row.ToArray()))
        Next
        MastList.Items.Add(New ListViewItem({"Total", Format(Tot(0), "0.00"), Format(Tot(1), "0.00"), Format(Tot(2), "0.00"), Format(Tot(3), "0.00")}))
    End Sub
End Class
