' frmReportLst's House Keeping list of mismatched accounting vouchers.
Partial Class frmReportLst
    ' The period's vouchers with account lines (Tran2 trantype 0, a positive Amount a debit) whose debits and credits
    ' differ, or whose header amount is not their debit total.
    Private Sub LoadMismatchAccVch()
        RepColumns("Mismatch Accounting Vouchers", "Voucher Type", "Date", "Vch No.", "Debit", "Credit", "Vch Amount")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, T.vchtype, T.seriescode, T.dated, T.VchNo, T.amount, (Select sum(Amount) From Tran2 Where vchcode = T.vchcode And trantype = 0 And Amount > 0) as Dr, (Select sum(Amount) From Tran2 Where vchcode = T.vchcode And trantype = 0 And Amount < 0) as Cr From Tran1 T Where T.vchcode In (Select vchcode From Tran2 Where trantype = 0) And T.dated >= ? And T.dated <= ?" & NotCancelled & " Order By T.dated, T.vchcode", 1, SDate, EDate)
        Do While Not rs.EOF
            Dim Dr As Double = Math.Round(Val(rs.Fields("Dr").Value & ""), 2), Cr As Double = -Math.Round(Val(rs.Fields("Cr").Value & ""), 2), Amt As Double = Math.Round(Val(rs.Fields("amount").Value & ""), 2)
            If Dr <> Cr Or Amt <> Dr Then MastList.Items.Add(New ListViewItem({ListVchCaption(Val(rs.Fields("vchtype").Value & "")), Format(rs.Fields("dated").Value, "dd-MM-yyyy"), Trim(rs.Fields("VchNo").Value & ""), Format(Dr, "0.00"), Format(Cr, "0.00"), Format(Amt, "0.00")}) With {.Tag = VchTag(rs)})
            rs.MoveNext()
        Loop
    End Sub
End Class
