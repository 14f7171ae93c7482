' frmReportLst's cost centre reports: the allocations of account lines to cost centres that the accounting vouchers
' save (TranCostCenter: MasterCode1 the account, MasterCode2 the cost centre, Amount Dr positive), dated by their voucher.
Partial Class frmReportLst
    Private Const CCFrom As String = " From TranCostCenter T Inner Join Tran1 V On V.vchcode = T.vchcode"

    ' Summaries of the period's allocations grouped by Key1 and, where Key2 is given, by Key2 under each Key1 row
    ' (T.MasterCode2 the cost centre, T.MasterCode1 the account, V.vchtype the voucher type); WithOpening adds
    ' the allocations before the period and the closing balance.
    Private Sub AccCostCentre(ByVal Title As String, ByVal Col0 As String, ByVal Key1 As String, ByVal Key2 As String, Optional ByVal WithOpening As Boolean = False)
        If WithOpening Then RepColumns(Title, Col0, "Opening", "Debit", "Credit", "Closing") Else RepColumns(Title, Col0, "Debit", "Credit")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Keys As String = Key1 & If(Key2 = "", "", ", " & Key2)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select " & Keys & ", sum(iif(V.dated < ?, T.Amount, 0)) as Op, sum(iif(V.dated >= ? And T.Amount > 0, T.Amount, 0)) as Dr, sum(iif(V.dated >= ? And T.Amount < 0, -T.Amount, 0)) as Cr" & CCFrom & " Where V.dated >= ? And V.dated <= ?" & NotCancelled & " Group By " & Keys & " Order By " & Keys, 1, SDate, SDate, SDate, If(WithOpening, #1/1/1900#, SDate), EDate)
        Dim Last As String = Nothing, TDr, TCr As Double
        Do While Not rs.EOF
            Dim Op As Double = Val(rs.Fields("Op").Value & ""), Dr As Double = Val(rs.Fields("Dr").Value & ""), Cr As Double = Val(rs.Fields("Cr").Value & "")
            Dim Name As String = CCKeyName(Key1, rs.Fields(0).Value)
            If Key2 <> "" Then
                If Name <> Last Then MastList.Items.Add(New ListViewItem(Name)) : Last = Name
                Name = "    " & CCKeyName(Key2, rs.Fields(1).Value)
            End If
            TDr += Dr : TCr += Cr
            MastList.Items.Add(New ListViewItem(If(WithOpening, {Name, BalText(Op), Format(Dr, "0.00"), Format(Cr, "0.00"), BalText(Op + Dr - Cr)}, {Name, Format(Dr, "0.00"), Format(Cr, "0.00")})))
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem(If(WithOpening, {"Total", "", Format(TDr, "0.00"), Format(TCr, "0.00"), ""}, {"Total", Format(TDr, "0.00"), Format(TCr, "0.00")})))
    End Sub

    ' A group key's name: the voucher type's, or the master's (account or cost centre).
    Private Shared Function CCKeyName(ByVal Key As String, ByVal Code As Object) As String
        Return If(Key = "V.vchtype", VchName(Val(Code & "")), GlobalConstant.C_MS.MasterCode2Name(Val(Code & "")))
    End Function

    ' Cost centre ledger: the allocations to the cost centre ReportFilters(0) in the period with their account, voucher
    ' and running balance from the allocations before the period.
    Private Sub AccCostCentreLedger()
        RepColumns("CC Ledger - " & ReportFilters(0), "Particulars", "Date", "Vch No.", "Debit", "Credit", "Balance")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 1)
        Dim CC As Long = GlobalConstant.C_MS.MasterName2Code(ReportFilters(0), 4, 0)
        Dim Bal As Double = Val(GlobalConstant.KP_Query("Select sum(T.Amount) as Amt" & CCFrom & " Where T.MasterCode2 = ? And V.dated < ?" & NotCancelled, 1, CC, SDate).Fields("Amt").Value & "")
        MastList.Items.Add(New ListViewItem({"Opening Balance", Format(SDate, "dd-MM-yyyy"), "", "", "", BalText(Bal)}))
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, V.vchtype, V.seriescode, V.dated, V.VchNo, T.MasterCode1, T.Amount" & CCFrom & " Where T.MasterCode2 = ? And V.dated >= ? And V.dated <= ?" & NotCancelled & " Order By V.dated, T.vchcode, T.SrNo", 1, CC, SDate, EDate)
        Dim TDr, TCr As Double
        Do While Not rs.EOF
            Dim Amt As Double = Val(rs.Fields("Amount").Value & "") : Bal += Amt
            If Amt > 0 Then TDr += Amt Else TCr -= Amt
            Dim A() As String = DrCr(Amt)
            MastList.Items.Add(New ListViewItem({GlobalConstant.C_MS.MasterCode2Name(Val(rs.Fields("MasterCode1").Value & "")), Format(rs.Fields("dated").Value, "dd-MM-yyyy"), Trim(rs.Fields("VchNo").Value & ""), A(0), A(1), BalText(Bal)}) With {.Tag = VchTag(rs)})
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", "", "", Format(TDr, "0.00"), Format(TCr, "0.00"), BalText(Bal)}))
    End Sub
End Class
