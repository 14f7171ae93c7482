' frmReportLst's production reports over the job cards of work orders (their references of RecType 41, as FrmWorkOrder
' saves them: V2 worker, V4 process, V6 mode, T1 tracking no., T2 labour rate, Para1..5 parameters): process-wise pendency
' in/out and columnar, worker and voucher labour charges and the cost sheet, and the tracking-number statements.
Partial Class frmReportLst
    ' The job cards of the work orders dated SDate to EDate, each with its item, process and worker names and what is
    ' pending on it at EDate (Pen: its rows of vouchers up to EDate, adjustments negative).
    Private Function ProdJobCards(ByVal SDate As Date, ByVal EDate As Date, ByVal OrderBy As String) As ADODB.Recordset
        Return GlobalConstant.KP_Query("Select T.vchcode, V.vchtype, V.seriescode, V.dated, V.VchNo, T.refcode, T.MainQty, T.v6, T.T1, T.T2, T.Para1, T.Para2, T.Para3, T.Para4, T.Para5, (Select name From Master1 Where code = T.ItemCode) as Item, (Select name From Master1 Where code = T.v4) as Process, (Select name From Master1 Where code = T.v2) as Worker, (Select sum(A.MainQty) From VchItemRef A Inner Join Tran1 B On B.vchcode = A.vchcode Where A.refcode = T.refcode And B.dated <= ? And Not (B.Cancelled <> 0)) as Pen From VchItemRef T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.method = 1 And T.rectype = 41 And V.vchtype = 30 And V.dated >= ? And V.dated <= ?" & NotCancelled & " Order By " & OrderBy & ", V.dated, T.vchcode, T.Srno", 1, EDate, SDate, EDate)
    End Function

    ' Rows {group, texts(), figures(), tag} in group order: each group's heading row with its figures' totals, its rows
    ' under it, and a grand total.
    Private Sub ProdGrouped(ByVal Rows As List(Of Object()), ByVal Texts As Integer, ByVal Figures As Integer)
        Dim Tot(Figures - 1) As Double
        For i As Integer = 0 To Rows.Count - 1
            Dim R As Object() = Rows(i)
            If i = 0 OrElse Rows(i - 1)(0) <> R(0) Then
                Dim G(Figures - 1) As Double
                For Each S In Rows.FindAll(Function(x) x(0) = R(0))
                    For f As Integer = 0 To Figures - 1 : G(f) += S(2)(f) : Next
                Next
                MastList.Items.Add(New ListViewItem({CStr(R(0))}.Concat(Enumerable.Repeat("", Texts - 1)).Concat(G.Select(Function(x) Format(x, "0.00"))).ToArray()))
            End If
            Dim T As String() = R(1)
            For f As Integer = 0 To Figures - 1 : Tot(f) += R(2)(f) : Next
            MastList.Items.Add(New ListViewItem({"   " & T(0)}.Concat(T.Skip(1)).Concat(CType(R(2), Double()).Select(Function(x) Format(x, "0.00"))).ToArray()) With {.Tag = R(3)})
        Next
        MastList.Items.Add(New ListViewItem({"Total"}.Concat(Enumerable.Repeat("", Texts - 1)).Concat(Tot.Select(Function(x) Format(x, "0.00"))).ToArray()))
    End Sub

    ' Job cards still pending at the To date by process, split into what is still to go into the process (input goods and
    ' issued, modes 2 and 3) and to come out of it (output goods and received, 1 and 4); Columnar: each item's pending
    ' under each process.
    Private Sub LoadProdPendency(ByVal Title As String, ByVal Columnar As Boolean)
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = ProdJobCards(New Date(1900, 1, 1), EDate, "Process")
        Dim Rows As New List(Of Object())
        Do While Not rs.EOF
            Dim Pen As Double = Math.Round(Val(rs.Fields("Pen").Value & ""), 3), Out As Boolean = Array.IndexOf({1, 4}, CInt(Val(rs.Fields("v6").Value & ""))) >= 0
            If Pen > 0 Then Rows.Add({rs.Fields("Process").Value & "", New String() {rs.Fields("Item").Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), Trim(rs.Fields("VchNo").Value & "")}, New Double() {If(Out, 0, Pen), If(Out, Pen, 0)}, VchTag(rs)})
            rs.MoveNext()
        Loop
        If Not Columnar Then
            RepColumns(Title, "Process / Item", "Date", "Vch No.", "Pending In", "Pending Out")
            ProdGrouped(Rows, 3, 2)
        Else
            Dim Procs As String() = Rows.Select(Function(x) CStr(x(0))).Distinct().ToArray()
            RepColumns(Title, {"Item"}.Concat(Procs).Concat({"Total"}).ToArray())
            Dim Tot(Procs.Length) As Double
            For Each Item As String In Rows.Select(Function(x) CStr(x(1)(0))).Distinct().OrderBy(Function(x) x)
                Dim Q(Procs.Length) As Double
                For Each R In Rows.FindAll(Function(x) x(1)(0) = Item)
                    Dim P As Double = R(2)(0) + R(2)(1)
                    Q(Array.IndexOf(Procs, R(0))) += P : Q(Procs.Length) += P
                Next
                For i As Integer = 0 To Procs.Length : Tot(i) += Q(i) : Next
                MastList.Items.Add(New ListViewItem({Item}.Concat(Q.Select(Function(x) Format(x, "0.00"))).ToArray()))
            Next
            MastList.Items.Add(New ListViewItem({"Total"}.Concat(Tot.Select(Function(x) Format(x, "0.00"))).ToArray()))
        End If
        Lbl_Header3.Text = "As on " & Format(EDate, "dd-MM-yyyy")
    End Sub

    ' The period's job cards with their labour: quantity, rate (T2, per main unit) and amount; By "W" under each worker by
    ' process, "V" under each work order by worker, "C" (cost sheet) under each work order by process.
    Private Sub LoadProdLabour(ByVal Title As String, ByVal By As String)
        Dim Grp As String = If(By = "W", "Worker", "Work Order"), Det As String = If(By = "V", "Worker", "Process")
        RepColumns(Title, Grp & " / " & Det, "Date", "Vch No.", "Item", "Quantity", "Rate", "Amount")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = ProdJobCards(SDate, EDate, If(By = "W", "Worker", "V.VchNo"))
        Dim Rows As New List(Of Object())
        Do While Not rs.EOF
            Dim Q As Double = Val(rs.Fields("MainQty").Value & ""), Rate As Double = Val(rs.Fields("T2").Value & "")
            Dim G As String = If(By = "W", rs.Fields("Worker").Value & "", Trim(rs.Fields("VchNo").Value & ""))
            Rows.Add({G, New String() {rs.Fields(Det).Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), Trim(rs.Fields("VchNo").Value & ""), rs.Fields("Item").Value & ""}, New Double() {Q, Rate, Q * Rate}, VchTag(rs)})
            rs.MoveNext()
        Loop
        ProdGrouped(Rows, 4, 3)
        ' A rate has no total.
        For Each It As ListViewItem In MastList.Items
            If It.Tag Is Nothing Then It.SubItems(5).Text = ""
        Next
    End Sub

    ' The period's job cards under each tracking no. (T1; ByParam with their parameters): quantity, what vouchers up to the
    ' To date adjusted and what is left pending.
    Private Sub LoadProdTracking(ByVal Title As String, ByVal ByParam As Boolean)
        RepColumns(Title, "Tracking No. / Item", "Process", "Date", "Vch No.", "Quantity", "Adjusted", "Pending")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = ProdJobCards(SDate, EDate, "T.T1" & If(ByParam, ", T.Para1, T.Para2, T.Para3, T.Para4, T.Para5", ""))
        Dim Rows As New List(Of Object())
        Do While Not rs.EOF
            Dim Q As Double = Val(rs.Fields("MainQty").Value & ""), Pen As Double = Math.Round(Val(rs.Fields("Pen").Value & ""), 3)
            Dim G As String = Trim(rs.Fields("T1").Value & "")
            If ByParam Then G = Trim(G & " " & String.Join(" ", {"Para1", "Para2", "Para3", "Para4", "Para5"}.Select(Function(p) Trim(rs.Fields(p).Value & "")).Where(Function(p) p <> "")))
            Rows.Add({G, New String() {rs.Fields("Item").Value & "", rs.Fields("Process").Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), Trim(rs.Fields("VchNo").Value & "")}, New Double() {Q, Q - Pen, Pen}, VchTag(rs)})
            rs.MoveNext()
        Loop
        ProdGrouped(Rows, 4, 3)
    End Sub
End Class
