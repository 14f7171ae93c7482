' Settlement Details and Settlement Summary: the Settlement rows the sales' save keeps (the settlement dialog's cash,
' card 1 to 10, cheque and party amounts) of the vouchers dated in the period.
Partial Class frmReportLst
    Private Const SettlementCards As String = "(Card1Amt + Card2Amt + Card3Amt + Card4Amt + Card5Amt + Card6Amt + Card7Amt + Card8Amt + Card9Amt + Card10Amt)"

    ' One line a voucher: its party, date and number, and what it took in cash, cheque, card and on the party's account.
    Private Sub AccSettlementDetails()
        RepColumns("Settlement Details", "Party", "Date", "Vch No.", "Cash", "Cheque", "Card", "Party")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select V.vchcode, V.vchtype, V.seriescode, V.VchNo, V.dated, (Select name From Master1 Where code = iif(T.PartyAcc > 0, T.PartyAcc, V.v1)) as Party, T.CashAmt, T.ChequeAmt, " & SettlementCards & " as CardAmt, T.PartyAmt From Settlement T Inner Join Tran1 V On V.vchcode = T.Vchcode Where V.dated >= ? And V.dated <= ?" & NotCancelled & " Order By V.dated, V.vchcode", 1, SDate, EDate)
        Dim Tot(3) As Double
        Do While Not rs.EOF
            Dim Amt() As Double = {Val(rs.Fields("CashAmt").Value & ""), Val(rs.Fields("ChequeAmt").Value & ""), Val(rs.Fields("CardAmt").Value & ""), Val(rs.Fields("PartyAmt").Value & "")}
            For i As Integer = 0 To 3 : Tot(i) += Amt(i) : Next
            MastList.Items.Add(New ListViewItem({rs.Fields("Party").Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), Trim(rs.Fields("VchNo").Value & ""), Format(Amt(0), "0.00"), Format(Amt(1), "0.00"), Format(Amt(2), "0.00"), Format(Amt(3), "0.00")}) With {.Tag = VchTag(rs)})
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", "", "", Format(Tot(0), "0.00"), Format(Tot(1), "0.00"), Format(Tot(2), "0.00"), Format(Tot(3), "0.00")}))
    End Sub

    ' The period's settlements added up by mode.
    Private Sub AccSettlementSummary()
        RepColumns("Settlement Summary", "Mode", "Amount")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select sum(T.CashAmt) as Cash, sum(T.ChequeAmt) as Cheque, sum" & SettlementCards & " as Card, sum(T.PartyAmt) as Party From Settlement T Inner Join Tran1 V On V.vchcode = T.Vchcode Where V.dated >= ? And V.dated <= ?" & NotCancelled, 1, SDate, EDate)
        Dim Total As Double
        For Each Mode As String In {"Cash", "Cheque", "Card", "Party"}
            Dim Amt As Double = If(rs.EOF, 0, Val(rs.Fields(Mode).Value & ""))
            Total += Amt
            MastList.Items.Add(New ListViewItem({Mode, Format(Amt, "0.00")}))
        Next
        MastList.Items.Add(New ListViewItem({"Total", Format(Total, "0.00")}))
    End Sub
End Class
