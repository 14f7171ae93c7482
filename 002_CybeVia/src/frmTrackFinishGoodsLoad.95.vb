' Fills the checkable list MastList with pending finished goods and narrows it by up to three
' column filters. Each filtered load rebuilds the whole list first and then removes the rows that
' fail, so filters never pile up across calls. The And/Or joins are read from the AndOrEnd and
' AndOrEnd3 pickers at the moment of the call. Each row's tag keeps the full source row for
' whatever later reads the checked items.
Partial Public Class frmTrackFinishGoodsLoad
    ' The pending finished goods (frmTrackFinishGoods.PendingFinishGoods), less the references RefCode lists, as
    ' checkable rows. Tag: date;RefCode;RefNo;ItemName;ProcessName;TrackingID;Para1..5;MQty;AQty;SQty.
    Private Sub LoadFinishGoodsRef()
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.View = View.Details
        MastList.CheckBoxes = True
        MastList.FullRowSelect = True
        MastList.GridLines = True
        For Each H As String In New String() {"Date", "Ref No", "Item Name", "Process Name", "Tracking ID", "Para1", "Para2", "Para3", "Para4", "Para5", "Main Qty", "Alt Qty", "Sub Qty"}
            MastList.Columns.Add(H, 90)
        Next
        ' RefCode is the comma list of refcodes to leave out, so references already taken are not
        ' offered again.
        For Each F As String() In frmTrackFinishGoods.PendingFinishGoods(vchcode, RefCode)
            ' F(0) comes as dd-MMM-yyyy, or today's date when the due date is null, and is shown
            ' here as dd-MM-yyyy.
            Dim It As ListViewItem = MastList.Items.Add(Format(CDate(F(0)), "dd-MM-yyyy"))
            ' F(1), the refcode, is not shown. Entries 2 to 10 line up with the headers from "Ref
            ' No" to "Para5".
            For i As Integer = 2 To 10 : It.SubItems.Add(F(i)) : Next
            ' Shown quantities use each unit's decimals; the tag keeps the raw invariant-culture
            ' values.
            It.SubItems.Add(KPQuantityFormat(Val(F(11)), ConfInventoryVij.QtyDecimal))
            It.SubItems.Add(KPQuantityFormat(Val(F(12)), ConfInventoryVij.AltQtyDecimal))
            It.SubItems.Add(KPQuantityFormat(Val(F(13)), ConfInventoryVij.SubUnitDecimal))
            ' The tag holds all 14 fields as PendingFinishGoods returned them, refcode included.
            It.Tag = Join(F, ";")
        Next
    End Sub

    ' The list kept to the rows whose column Col matches: Having (equal), Not Having (not equal), Starting, Containing.
    Private Function FilterMatch(ByVal It As ListViewItem, ByVal Col As String, ByVal Cond As String, ByVal Value As String) As Boolean
        ' The column is found by header text, which is why Col must be one of the headers above.
        Dim Ix As Integer = -1
        For Each H As ColumnHeader In MastList.Columns
            If H.Text = Col Then Ix = H.Index
        Next
        ' An unknown column name matches every row, so that filter has no effect.
        If Ix < 0 Then Return True
        ' Trimmed and upper-cased on both sides, so " abc" matches "ABC".
        Dim T As String = UCase(Trim(It.SubItems(Ix).Text)), V As String = UCase(Trim(Value & ""))
        Select Case Cond
            Case "Having" : Return T = V
            Case "Not Having" : Return T <> V
            Case "Starting" : Return T.StartsWith(V)
            ' "Containing" and any unrecognised condition test for a substring. An empty value
            ' therefore keeps every row here and under "Starting".
            Case Else : Return T.Contains(V)
        End Select
    End Function

    Private Sub KeepRows(ByVal Keep As Func(Of ListViewItem, Boolean))
        ' Goes from the last item backwards so RemoveAt does not shift items still to be tested.
        For i As Integer = MastList.Items.Count - 1 To 0 Step -1
            If Not Keep(MastList.Items(i)) Then MastList.Items.RemoveAt(i)
        Next
    End Sub

    Private Sub LoadFinishGoodsRef1(ByVal Col As String, ByVal Cond As String, ByVal Value As String)
        LoadFinishGoodsRef()
        KeepRows(Function(It) FilterMatch(It, Col, Cond, Value))
    End Sub

    ' Two filters joined as AndOrEnd says (And / Or).
    Private Sub LoadFinishGoodsRef2(ByVal Col As String, ByVal Cond As String, ByVal Value As String, ByVal Col2 As String, ByVal Cond2 As String, ByVal Value2 As String)
        LoadFinishGoodsRef()
        ' Any picker text other than "And", empty included, joins the two filters with Or.
        Dim AndJoin As Boolean = AndOrEnd.ListBox1.Text = "And"
        KeepRows(Function(It) If(AndJoin, FilterMatch(It, Col, Cond, Value) And FilterMatch(It, Col2, Cond2, Value2), FilterMatch(It, Col, Cond, Value) Or FilterMatch(It, Col2, Cond2, Value2)))
    End Sub

    ' Three filters, the first two joined as AndOrEnd says and the third as AndOrEnd3 says.
    Private Sub LoadFinishGoodsRef3(ByVal Col As String, ByVal Cond As String, ByVal Value As String, ByVal Col2 As String, ByVal Cond2 As String, ByVal Value2 As String, ByVal Col3 As String, ByVal Cond3 As String, ByVal Value3 As String)
        LoadFinishGoodsRef()
        Dim And1 As Boolean = AndOrEnd.ListBox1.Text = "And", And2 As Boolean = AndOrEnd3.ListBox1.Text = "And"
        KeepRows(Function(It)
                     ' The first two filters combine first, giving (f1 op1 f2) op2 f3. For
                     ' example, with And then Or, a row matching only the third filter is kept.
                     Dim A As Boolean = If(And1, FilterMatch(It, Col, Cond, Value) And FilterMatch(It, Col2, Cond2, Value2), FilterMatch(It, Col, Cond, Value) Or FilterMatch(It, Col2, Cond2, Value2))
                     Return If(And2, A And FilterMatch(It, Col3, Cond3, Value3), A Or FilterMatch(It, Col3, Cond3, Value3))
                 End Function)
    End Sub
End Class
