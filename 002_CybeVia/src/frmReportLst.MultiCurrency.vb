' Multi Currency Ledger: the bill references kept in a currency other than the company's own (MasterOpening currcode,
' as a voucher in that currency saves them through frmBillByBillRefAct), by account and date: the foreign amount,
' the rate and the amount in the company's currency, with each account's running balance in it.
Partial Class frmReportLst
    Private Sub AccMultiCurrencyLedger()
        RepColumns("Multi Currency Ledger", "Particulars", "Date", "Vch No.", "Currency", "Amount", "Rate", "Debit", "Credit", "Balance")
        Dim SDate As Date = Date.MinValue, EDate As Date = Date.MaxValue
        If ReportFilters IsNot Nothing AndAlso ReportFilters.Count >= 2 Then RepPeriod(SDate, EDate, ReportFilters.Count - 2)
        Dim OwnCode As Long = C_MS.MasterName2Code(CompanyInfoIxdatix.CurrSymbol, 7, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select (Select name From Master1 Where code = T.MasterCode) as Acc, (Select name From Master1 Where code = T.currcode) as Cur, T.refno, T.Dated, T.multiamount, T.CurrRate, T.DefCurrAmt, T.vchcode, V.vchtype, V.seriescode, V.VchNo From MasterOpening T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.currcode <> 0 And T.currcode <> ? And T.Dated >= ? And T.Dated <= ?" & NotCancelled & " Order By 1, T.Dated, T.vchcode, T.SrNo", 1, OwnCode, SDate, EDate)
        Dim Acc As String = Nothing, Bal, TDr, TCr As Double
        Do While Not rs.EOF
            If rs.Fields("Acc").Value & "" <> Acc Then Acc = rs.Fields("Acc").Value & "" : Bal = 0 : MastList.Items.Add(New ListViewItem({Acc, "", "", "", "", "", "", "", ""}))
            Dim Amt As Double = Val(rs.Fields("DefCurrAmt").Value & ""), A() As String = DrCr(Amt)
            Bal += Amt
            If Amt > 0 Then TDr += Amt Else TCr -= Amt
            MastList.Items.Add(New ListViewItem({"   " & Trim(rs.Fields("refno").Value & ""), Format(rs.Fields("Dated").Value, "dd-MM-yyyy"), Trim(rs.Fields("VchNo").Value & ""), rs.Fields("Cur").Value & "", BalText(Val(rs.Fields("multiamount").Value & "")), Format(Val(rs.Fields("CurrRate").Value & ""), "0.00"), A(0), A(1), BalText(Bal)}) With {.Tag = VchTag(rs)})
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", "", "", "", "", "", Format(TDr, "0.00"), Format(TCr, "0.00"), ""}))
    End Sub
End Class
