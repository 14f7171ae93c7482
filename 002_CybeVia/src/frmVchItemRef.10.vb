Partial Public Class frmVchItemRef
    ' The Row No. a new reference (this dialog's method 1) belongs to: the voucher's own lines of the item (its working
    ' Tran2 rows, numbered from 1 as the auto-created references and the reference schedules number them).
    Private Function LoadMIRECRef(ByVal List_obj As ListBox, ByVal Master_Code As Long) As Boolean
        List_obj.Items.Clear()
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select SrNo From Tran2 where FormID = ? and ItemCode = ? and SrNo < 1000 order by SrNo", 2, FormID, Master_Code)
        Do While Not Rs.EOF
            List_obj.Items.Add(CStr(Val(Rs.Fields("SrNo").Value & "") + 1))
            Rs.MoveNext()
        Loop
        Return List_obj.Items.Count > 0
    End Function

    ' Job work references (RecTypeID 12, 29, 59): the party's pending references of this record type, whatever
    ' the item (job work is adjusted through its default item).
    Private Function LoadMIRECRef_JobRef(ByVal List_obj As ListBox, ByVal Master_Code As Long) As Boolean
        Return PendingRefs(List_obj, 0, RecTypeID)
    End Function

    ' Packing references (RecTypeID 55): the party's pending packing references, whatever the item.
    Private Function Load_PackingRef2(ByVal List_obj As ListBox, ByVal Master_Code As Long) As Boolean
        Return PendingRefs(List_obj, 0, RecTypeID)
    End Function

    ' The party's references still pending (VchItemRef, method 1, whose quantities less what other vouchers adjusted
    ' are not nil), other than this voucher's and those already in the grid, one line each (ref. no., date, main, alt
    ' and sub qty); ItemCode 0 any item, RecType 0 any record type.
    Private Function PendingRefs(ByVal List_obj As ListBox, ByVal ItemCode As Long, ByVal RecType As Long) As Boolean
        List_obj.Items.Clear()
        Dim Taken As New List(Of String)
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            If Len(Trim(R.Cells(GrdTag_RefNo).Value & "")) > 0 And Not (KpGridW1.Grid.CurrentCell IsNot Nothing AndAlso R.Index = KpGridW1.Grid.CurrentCell.RowIndex) Then Taken.Add(Trim(R.Cells(GrdTag_RefNo).Value & ""))
        Next
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select r.Refno, r.Dated, (Select sum(a.MainQty) From VchItemRef as a where a.refcode = r.refcode and a.vchcode <> ?) as mq, " &
            "(Select sum(a.AltQty) From VchItemRef as a where a.refcode = r.refcode and a.vchcode <> ?) as aq, (Select sum(a.SubQty) From VchItemRef as a where a.refcode = r.refcode and a.vchcode <> ?) as sq " &
            "From VchItemRef as r where r.method = 1 and (r.ItemCode = ? or ? = 0) and (r.RecType = ? or ? = 0) and r.vchcode <> ? and (r.PartyCode = ? or ? = 0) order by r.Dated, r.Refno", 1,
            Vchcode, Vchcode, Vchcode, ItemCode, ItemCode, RecType, RecType, Vchcode, PartyCode, PartyCode)
        Do While Not Rs.EOF
            Dim RefNo As String = Trim(Rs.Fields("Refno").Value & "")
            If Val(Rs.Fields("mq").Value & "") <> 0 And Not Taken.Contains(RefNo) Then
                List_obj.Items.Add(Microsoft.VisualBasic.Left(RefNo, 25).PadRight(26) & If(IsDate(Rs.Fields("Dated").Value), Format(CDate(Rs.Fields("Dated").Value), "dd-MM-yyyy"), "").PadRight(11) &
                    KPQuantityFormat(Val(Rs.Fields("mq").Value & ""), ConfInventoryVij.QtyDecimal).PadLeft(14) & KPQuantityFormat(Val(Rs.Fields("aq").Value & ""), ConfInventoryVij.AltQtyDecimal).PadLeft(14) &
                    KPQuantityFormat(Val(Rs.Fields("sq").Value & ""), ConfInventoryVij.SubUnitDecimal).PadLeft(14))
            End If
            Rs.MoveNext()
        Loop
        Return List_obj.Items.Count > 0
    End Function
End Class

Partial Public Class frmVchItemRef
    ' True (with the message) when the item line's parameter quantities (its VchItemParameterDetails working
    ' rows, SrNo ParaSrno when given) differ from what its references on this form carry, per combination.
    Private Function CheckMisMatch_Parameter(ByRef Msg As String, ByVal ItemSrno As Long, ByVal VchCode As Long, ByVal ParaSrno As Long, ByVal VchType As Long) As Boolean
        Dim F As String = Replace(FormID, "'", "''")
        Dim Q As New Dictionary(Of String, Double)
        Dim Rs As ADODB.Recordset = C_EQ.RunTmpSqlQueryReturn("Select Para1, Para2, Para3, Para4, Para5, sum(MainQty) as mq From VchItemParameterDetails where FormID = '" & F & "' and ItemSrno = " & ItemSrno & If(ParaSrno > 0, " and SrNo = " & ParaSrno, "") & " group by Para1, Para2, Para3, Para4, Para5", 1)
        Do Until Rs.EOF
            Q(Rs.Fields("Para1").Value & "|" & Rs.Fields("Para2").Value & "|" & Rs.Fields("Para3").Value & "|" & Rs.Fields("Para4").Value & "|" & Rs.Fields("Para5").Value) = Math.Abs(Val(Rs.Fields("mq").Value & ""))
            Rs.MoveNext()
        Loop
        Rs = C_EQ.RunTmpSqlQueryReturn("Select Para1, Para2, Para3, Para4, Para5, sum(MainQty) as mq From VchItemRef where FormID = '" & F & "' and ItemSrNo = " & ItemSrno & " group by Para1, Para2, Para3, Para4, Para5", 1)
        Do Until Rs.EOF
            Dim K As String = Rs.Fields("Para1").Value & "|" & Rs.Fields("Para2").Value & "|" & Rs.Fields("Para3").Value & "|" & Rs.Fields("Para4").Value & "|" & Rs.Fields("Para5").Value
            Dim V As Double = Math.Abs(Val(Rs.Fields("mq").Value & ""))
            If Not Q.ContainsKey(K) OrElse Math.Abs(Q(K) - V) > 0.0000001 Then
                Msg = "Parameter Qty. of the references does not match the item's parameters (" & Replace(Trim(Replace(K, "|", " ")), "  ", " ") & ")"
                Return True
            End If
            Q.Remove(K)
            Rs.MoveNext()
        Loop
        If Q.Count = 0 Then Return False
        Msg = "Parameter Qty. of the item is not adjusted against references"
        Return True
    End Function
    ' The reference search box: Up/Down move in the list; Enter puts the chosen entry (the item row, or the
    ' ref. no. of a reference line) in the row's item-row or ref. no. cell; Escape closes the list.
    Private Sub txtRefList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRefList.KeyDown
        If e.KeyCode = Keys.Up And RefList.SelectedIndex > 0 Then
            RefList.SelectedIndex -= 1 : e.Handled = True
        ElseIf e.KeyCode = Keys.Down And RefList.SelectedIndex < RefList.Items.Count - 1 Then
            RefList.SelectedIndex += 1 : e.Handled = True
        ElseIf e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Then
            txtRefList.Visible = False
            RefList.Visible = False
            If e.KeyCode = Keys.Enter And RefList.SelectedIndex >= 0 Then KpGridW1.Grid.CurrentRow.Cells(If(KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItemSrno, GrdTag_ItemSrno, GrdTag_RefNo)).Value = Trim(Microsoft.VisualBasic.Left(RefList.Text, 25))
            e.SuppressKeyPress = True
            KpGridW1.Focus()
        End If
    End Sub
End Class
