' More of frmReportLst's inventory reports (keys in frmReportLst.Inventory.vb): the stock registers, the bill sundry
' ledger (bill sundries are Tran2 rows of trantype 2, V3 the amount), the free quantity of the item lines (Tran2 V66),
' the critical levels (ItemCriticalLevel, ParamCriticalLevel) against the stock and the physical stock taken in the
' stock verification vouchers (type 36, which move no stock) against the books.
Partial Class frmReportLst
    ' A stock register: the period's vouchers of one type with their party, main quantity (item lines, not the consumed
    ' ones from SrNo 1000 on) and amount.
    Private Sub LoadInvRegister(ByVal Title As String, ByVal VchType As Integer)
        RepColumns(Title, "Particulars", "Date", "Vch No.", "Quantity", "Amount")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, T.vchtype, T.seriescode, T.dated, T.VchNo, T.amount, (Select name From Master1 Where code = T.v1) as Party, (Select sum(v1) From Tran2 Where vchcode = T.vchcode And trantype = 1 And SrNo < 1000) as Qty From Tran1 T Where T.vchtype = ? And T.dated >= ? And T.dated <= ?" & NotCancelled & " Order By T.dated, T.vchcode", 1, VchType, SDate, EDate)
        Dim TQ, TA As Double
        Do While Not rs.EOF
            Dim Q As Double = Val(rs.Fields("Qty").Value & ""), A As Double = Val(rs.Fields("amount").Value & "")
            TQ += Q : TA += A
            MastList.Items.Add(New ListViewItem({rs.Fields("Party").Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), Trim(rs.Fields("VchNo").Value & ""), Format(Q, "0.00"), Format(A, "0.00")}) With {.Tag = VchTag(rs)})
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", "", "", Format(TQ, "0.00"), Format(TA, "0.00")}))
    End Sub

    ' Bill sundry ledger: each sundry's amounts in the period's vouchers (a subtractive one negative), with its total.
    Private Sub LoadBillSundryLedger()
        RepColumns("Bill Sundry Ledger", "Bill Sundry / Party", "Date", "Vch Type", "Vch No.", "Amount")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.mastercode1, T.vchcode, V.vchtype, V.seriescode, V.dated, V.VchNo, T.V3, (Select name From Master1 Where code = V.v1) as Party From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.trantype = 2 And T.mastercode1 In (Select code From Master1 Where mastertype = 9) And V.dated >= ? And V.dated <= ?" & NotCancelled & " Order By (Select name From Master1 Where code = T.mastercode1), V.dated, T.vchcode", 1, SDate, EDate)
        Dim Last As String = Nothing, Sub1 As Double, Tot As Double, At As Integer
        Do
            Dim BS As String = If(rs.EOF, Nothing, GlobalConstant.C_MS.MasterCode2Name(rs.Fields("mastercode1").Value))
            If Last IsNot Nothing AndAlso BS <> Last Then MastList.Items(At).SubItems(4).Text = Format(Sub1, "0.00")
            If rs.EOF Then Exit Do
            If BS <> Last Then
                At = MastList.Items.Add(New ListViewItem({BS, "", "", "", ""})).Index : Last = BS : Sub1 = 0
            End If
            Dim A As Double = Val(rs.Fields("V3").Value & "")
            Sub1 += A : Tot += A
            MastList.Items.Add(New ListViewItem({"   " & rs.Fields("Party").Value, Format(rs.Fields("dated").Value, "dd-MM-yyyy"), VchName(Val(rs.Fields("vchtype").Value & "")), Trim(rs.Fields("VchNo").Value & ""), Format(A, "0.00")}) With {.Tag = VchTag(rs)})
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", "", "", "", Format(Tot, "0.00")}))
    End Sub

    ' Free quantity given or taken on the period's item lines, by item (or by party with PartyFirst).
    Private Sub LoadFreeQty(ByVal PartyFirst As Boolean)
        RepColumns("Free Qty. Details (" & If(PartyFirst, "Party", "Item") & " Wise)", If(PartyFirst, "Party", "Item"), If(PartyFirst, "Item", "Party"), "Date", "Vch Type", "Vch No.", "Quantity", "Free Qty.")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Item As String = "(Select name From Master1 Where code = T.mastercode1)", Party As String = "(Select name From Master1 Where code = V.v1)"
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, V.vchtype, V.seriescode, V.dated, V.VchNo, " & If(PartyFirst, Party, Item) & " as A, " & If(PartyFirst, Item, Party) & " as B, T.v1, T.V66 From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where T.trantype = 1 And T.V66 <> 0 And V.dated >= ? And V.dated <= ?" & NotCancelled & " Order By 6, V.dated, T.vchcode", 1, SDate, EDate)
        Dim TQ, TF As Double
        Do While Not rs.EOF
            TQ += Val(rs.Fields("v1").Value & "") : TF += Val(rs.Fields("V66").Value & "")
            MastList.Items.Add(New ListViewItem({rs.Fields("A").Value & "", rs.Fields("B").Value & "", Format(rs.Fields("dated").Value, "dd-MM-yyyy"), VchName(Val(rs.Fields("vchtype").Value & "")), Trim(rs.Fields("VchNo").Value & ""), Format(Val(rs.Fields("v1").Value & ""), "0.00"), Format(Val(rs.Fields("V66").Value & ""), "0.00")}) With {.Tag = VchTag(rs)})
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", "", "", "", "", Format(TQ, "0.00"), Format(TF, "0.00")}))
    End Sub

    ' Items (with Param, item and parameter sets) whose stock at the To date, at the level's location (all locations
    ' where it names none), is below (Cmp -1), at or below (0) or above (1) their level column Col.
    Private Sub LoadCriticalLevel(ByVal Title As String, ByVal Col As String, ByVal Cmp As Integer, ByVal Param As Boolean)
        RepColumns(Title, "Item", "Location", "Parameters", "Level", "Stock", If(Cmp > 0, "Excess", "Short"))
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Lbl_Header3.Text = "As on " & Format(EDate, "dd-MM-yyyy")
        Dim Stk As New List(Of Object())
        Dim rs As ADODB.Recordset = InvMoves("B", "T.MasterCode1, " & InvParams, EDate)
        Do While Not rs.EOF
            Dim P As New List(Of String)
            For i As Integer = 1 To 5
                If Trim(rs.Fields(9 + i).Value & "") <> "" Then P.Add(Trim(rs.Fields(9 + i).Value & ""))
            Next
            Stk.Add({Val(rs.Fields("I").Value & ""), Val(rs.Fields(9).Value & ""), Join(P.ToArray(), " / "), Val(rs.Fields("Q").Value & "")})
            rs.MoveNext()
        Loop
        rs = GlobalConstant.KP_Query(If(Param, "Select itemcode as I, MCCode as MC, Param1, Param2, Param3, Param4, Param5, ", "Select code as I, mccode as MC, ") & Col & " as Lv From " & If(Param, "ParamCriticalLevel", "ItemCriticalLevel") & " Where " & Col & " <> 0", 1)
        Do While Not rs.EOF
            Dim I As Double = Val(rs.Fields("I").Value & ""), MC As Double = Val(rs.Fields("MC").Value & ""), Lv As Double = Val(rs.Fields("Lv").Value & ""), Ps As String = ""
            If Param Then Ps = Join((From n In {1, 2, 3, 4, 5} Let v = Trim(rs.Fields("Param" & n).Value & "") Where v <> "" Select v).ToArray(), " / ")
            Dim Q As Double = Stk.Where(Function(x) x(0) = I AndAlso (MC = 0 OrElse x(1) = MC) AndAlso (Not Param OrElse x(2) = Ps)).Sum(Function(x) CDbl(x(3)))
            If (Cmp < 0 AndAlso Q < Lv) OrElse (Cmp = 0 AndAlso Q <= Lv) OrElse (Cmp > 0 AndAlso Q > Lv) Then
                MastList.Items.Add(New ListViewItem({GlobalConstant.C_MS.MasterCode2Name(I), If(MC = 0, "All", GlobalConstant.C_MS.MasterCode2Name(MC)), Ps, Format(Lv, "0.00"), Format(Q, "0.00"), Format(Math.Abs(Lv - Q), "0.00")}))
            End If
            rs.MoveNext()
        Loop
    End Sub

    ' Physical stock taken in the period's verification vouchers against each item's book stock at the To date; with
    ' Missing, the items with stock in the books that no verification counted.
    Private Sub LoadPSTStock(ByVal Missing As Boolean)
        If Missing Then RepColumns("Items Missing in PST", "Item", "Book Stock") Else RepColumns("PST Summary with Stock", "Item", "Physical Stock", "Book Stock", "Difference")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim Counted As New Dictionary(Of Long, Double)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.mastercode1, sum(T.v1) as Q From Tran2 T Inner Join Tran1 V On V.vchcode = T.vchcode Where V.vchtype = 36 And T.trantype = 1 And V.dated >= ? And V.dated <= ?" & NotCancelled & " Group By T.mastercode1", 1, SDate, EDate)
        Do While Not rs.EOF
            Counted(CLng(rs.Fields("mastercode1").Value)) = Val(rs.Fields("Q").Value & "")
            rs.MoveNext()
        Loop
        ' The book stock as the stock family counts it (free quantity taken in).
        Dim Book As New Dictionary(Of Long, Double)
        rs = InvMoves("B", "''", EDate)
        Do While Not rs.EOF
            Dim I As Long = Val(rs.Fields("I").Value & "")
            Book(I) = If(Book.ContainsKey(I), Book(I), 0) + Val(rs.Fields("Q").Value & "")
            rs.MoveNext()
        Loop
        rs = GlobalConstant.KP_Query("Select code, name From Master1 Where mastertype = 6 Order By name", 1)
        Do While Not rs.EOF
            Dim Cl As Double = If(Book.ContainsKey(CLng(rs.Fields("code").Value)), Book(CLng(rs.Fields("code").Value)), 0), Was As Boolean = Counted.ContainsKey(CLng(rs.Fields("code").Value))
            If Missing AndAlso Not Was AndAlso Math.Round(Cl, 3) <> 0 Then MastList.Items.Add(New ListViewItem({rs.Fields("name").Value & "", Format(Cl, "0.00")}))
            If Not Missing AndAlso Was Then
                Dim Ph As Double = Counted(CLng(rs.Fields("code").Value))
                MastList.Items.Add(New ListViewItem({rs.Fields("name").Value & "", Format(Ph, "0.00"), Format(Cl, "0.00"), Format(Ph - Cl, "0.00")}))
            End If
            rs.MoveNext()
        Loop
    End Sub
End Class
