' Builds the pickable job-ID list for one item and the current party. One grouped query sums
' quantities per job and reference, and each row shows the latest due date and the pending main
' quantity. The Tag also carries the alternate and sub quantities for whoever takes the pick.
Partial Public Class frmMatConInJobWork
    ' The party's job IDs still pending for this item (VchJobDetails of other vouchers, record type 801 for
    ' voucher types 4, 39 and 2 and 803 for 11 and 9, as SetJobIDInfo reads them; v3 summing above zero).
    ' Tag: JobID;DueDate;PendingQty;AltQty;SubQty;;;;RefCode;RecType.
    Private Function LoadMIRECRef2(ByVal List As ListView, ByVal Master_Code As Long) As Boolean
        List.Items.Clear()
        List.Columns.Clear()
        List.View = View.Details
        List.FullRowSelect = True
        For Each H As String In New String() {"Job ID", "Date", "Pending Qty"}
            List.Columns.Add(H, 110)
        Next
        ' Any Vchtype other than 11 or 9 falls to 801, not only 4, 39 and 2.
        Dim RecType As Long = If(Vchtype = 11 Or Vchtype = 9, 803, 801)
        ' Excluding the current vchcode keeps this voucher's own rows out of the pending sums. dd
        ' is the latest DueDated among the method 1 rows of the same reference.
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select JobID, Refcode, RecType, sum(v3) as tmq, sum(v8) as taq, sum(v13) as tsq, (Select max(v.DueDated) From VchJobDetails as v where v.refcode = VchJobDetails.refcode and v.method = 1) as dd " &
            "From VchJobDetails where RecType = ? and MasterCode1 = ? and MasterCode2 = ? and vchcode <> ? group by JobID, Refcode, RecType having sum(v3) > 0 order by JobID", 1, RecType, Master_Code, PartyCode, Vchcode)
        Do While Not Rs.EOF
            ' A reference with no method 1 row has a null dd, so it gets an empty date in both the
            ' column and the Tag.
            Dim Dt As String = If(IsDBNull(Rs.Fields("dd").Value), "", Format(Rs.Fields("dd").Value, "dd-MM-yyyy"))
            Dim It As ListViewItem = List.Items.Add(Rs.Fields("JobID").Value & "")
            It.SubItems.Add(Dt)
            It.SubItems.Add(KPQuantityFormat(Val(Rs.Fields("tmq").Value & ""), ConfInventoryVij.QtyDecimal))
            It.Tag = Join(New String() {Rs.Fields("JobID").Value & "", Dt, Val(Rs.Fields("tmq").Value & ""), Val(Rs.Fields("taq").Value & ""), Val(Rs.Fields("tsq").Value & ""), "", "", "", Rs.Fields("Refcode").Value & "", Rs.Fields("RecType").Value & ""}, ";")
            Rs.MoveNext()
        Loop
        ' True tells the caller there is at least one pending job to pick.
        Return List.Items.Count > 0
    End Function
End Class
