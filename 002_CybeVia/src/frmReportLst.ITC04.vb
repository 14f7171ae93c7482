' GSTR-ITC-04 (goods sent to and received from job workers): the item lines of the period's delivery notes issued for job
' work (vchtype 11, RecType 11) and material receipts received after job work (vchtype 4, RecType 29), and the job-work
' details (VchJobDetails) of the job work transfers (39), sent to the target job worker (MasterCode2) and received from
' the voucher's party (Tran1 v1); each job worker with its GSTIN (Master1 T10) and state (V10).
Partial Class frmReportLst
    Private Sub GSTRITC04()
        RepColumns("GSTR-ITC-04", "Job Worker", "GSTIN", "State", "Challan No.", "Date", "Item", "Quantity", "Taxable")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        For Each S In New String()() {New String() {"Goods sent to job workers", "11 And V.RecType = 11", "T.MasterCode2"}, New String() {"Goods received from job workers", "4 And V.RecType = 29", "V.v1"}}
            Dim Lines As String = "Select T.vchcode, V.vchtype, V.seriescode, V.dated, V.VchNo, V.v1 as W, T.mastercode1 as I, abs(T.v1) as Q, abs(T.v3) as A From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.trantype = 1 And T.SrNo < 1000 And V.vchtype = " & S(1) & " And V.dated >= ? And V.dated <= ?" & NotCancelled
            Dim Jobs As String = "Select T.vchcode, V.vchtype, V.seriescode, V.dated, V.VchNo, " & S(2) & " as W, T.MasterCode1 as I, T.v3 as Q, T.v15 as A From VchJobDetails T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.method = 1 And V.vchtype = 39 And V.dated >= ? And V.dated <= ?" & NotCancelled
            Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select R.*, M.name as Worker, M.T10 as GSTIN, (Select name From Master1 Where code = M.V10) as St From (" & Lines & " Union All " & Jobs & ") R Left Join Master1 M On M.code = R.W Order By R.dated, R.vchcode", 1, SDate, EDate, SDate, EDate)
            Dim TQ As Double = 0, TA As Double = 0
            MastList.Items.Add(New ListViewItem({S(0), "", "", "", "", "", "", ""}))
            Do While Not rs.EOF
                TQ += Val(rs.Fields("Q").Value & "") : TA += Val(rs.Fields("A").Value & "")
                MastList.Items.Add(New ListViewItem({"   " & rs.Fields("Worker").Value, rs.Fields("GSTIN").Value & "", rs.Fields("St").Value & "", Trim(rs.Fields("VchNo").Value & ""), Format(rs.Fields("dated").Value, "dd-MM-yyyy"), GlobalConstant.C_MS.MasterCode2Name(rs.Fields("I").Value), Format(Val(rs.Fields("Q").Value & ""), "0.00"), Format(Val(rs.Fields("A").Value & ""), "0.00")}) With {.Tag = VchTag(rs)})
                rs.MoveNext()
            Loop
            MastList.Items.Add(New ListViewItem({"Total " & S(0), "", "", "", "", "", Format(TQ, "0.00"), Format(TA, "0.00")}))
        Next
    End Sub
End Class
