' frmReportLst's audit and approval reports: the audit trail (the masters, and the day books with each voucher's last
' modification time, Tran1.ModificationTime), the master and voucher statistics, blocked (MasterHelp.BlockMaster) and
' deactivated (Master1.b44, remark t99) masters and the voucher numbering checks. No save keeps a master's or voucher's
' verification or approval, nor who entered it, so the approval reports have their columns and no rows.
Partial Class frmReportLst
    ' The masters the program's master forms save, by their Master1 mastertype.
    Private Shared ReadOnly AnalysisMasterTypes As New SortedDictionary(Of Integer, String) From {
        {1, "Account Group"}, {2, "Account"}, {3, "Cost Centre Group"}, {4, "Cost Centre"}, {5, "Item Group"}, {6, "Item"},
        {7, "Currency"}, {8, "Unit"}, {9, "Bill Sundry"}, {10, "Material Centre Group"}, {11, "Material Centre"}, {13, "Sale Type"},
        {14, "Purchase Type"}, {16, "Unit Conversion"}, {19, "Salesman"}, {25, "Tax Category"}, {55, "Country"}, {56, "State"},
        {114, "City"}, {130, "Bin"}}

    Private Function AnalysisMasterTypeList() As String
        Return String.Join(",", AnalysisMasterTypes.Keys)
    End Function

    ' The masters of the types AnalysisMasterTypes names that meet the condition Where (on M), with their type and the columns Cols names.
    Private Sub LoadMasterList(ByVal Title As String, ByVal Where As String, ByVal ParamArray Cols() As String)
        RepColumns(Title, {"Master", "Type"}.Concat(Cols).ToArray())
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select M.name, M.mastertype, (Select name From Master1 Where code = M.parentgrp) as Grp, M.alias, M.t99, (Select max(BlockNotes) From MasterHelp Where mastercode = M.code) as BlockNotes, (Select max(BlockVchType) From MasterHelp Where mastercode = M.code) as BlockVchType From Master1 M Where M.mastertype In (" & AnalysisMasterTypeList() & ")" & Where & " Order By M.mastertype, M.name", 1)
        Do While Not rs.EOF
            Dim Cells As New List(Of String) From {rs.Fields("name").Value & "", AnalysisMasterTypes(Val(rs.Fields("mastertype").Value & ""))}
            For Each C In Cols
                Cells.Add(rs.Fields(If(C = "Group", "Grp", If(C = "Alias", "alias", If(C = "Remarks", "t99", If(C = "Notes", "BlockNotes", "BlockVchType"))))).Value & "")
            Next
            MastList.Items.Add(New ListViewItem(Cells.ToArray()))
            rs.MoveNext()
        Loop
        Lbl_Footer1.Text = "Masters : " & MastList.Items.Count
    End Sub

    ' Master statistics: how many masters of each type, and how many of them are deactivated or blocked.
    Private Sub LoadMasterStatistic()
        RepColumns("Master Statitics", "Master Type", "Masters", "Deactivated", "Blocked")
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select M.mastertype, count(*) as N, sum(Case When M.b44 <> 0 Then 1 Else 0 End) as D, sum(Case When (Select count(*) From MasterHelp H Where H.mastercode = M.code And H.BlockMaster <> 0) > 0 Then 1 Else 0 End) as B From Master1 M Where M.mastertype In (" & AnalysisMasterTypeList() & ") Group By M.mastertype Order By M.mastertype", 1)
        Do While Not rs.EOF
            MastList.Items.Add(New ListViewItem({AnalysisMasterTypes(Val(rs.Fields("mastertype").Value & "")), CStr(Val(rs.Fields("N").Value & "")), CStr(Val(rs.Fields("D").Value & "")), CStr(Val(rs.Fields("B").Value & ""))}))
            rs.MoveNext()
        Loop
    End Sub

    ' Voucher statistics: the vouchers of each type, the cancelled ones and the active ones' amount.
    Private Sub LoadVchStatistic()
        RepColumns("Voucher Statitics", "Voucher Type", "Vouchers", "Cancelled", "Amount")
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select vchtype, count(*) as N, sum(Case When Cancelled <> 0 Then 1 Else 0 End) as C, sum(Case When Cancelled <> 0 Then 0 Else amount End) as A From Tran1 Where vchtype <> 0 Group By vchtype Order By vchtype", 1)
        Dim Tot(1) As Double
        Do While Not rs.EOF
            Tot(0) += Val(rs.Fields("N").Value & "") : Tot(1) += Val(rs.Fields("C").Value & "")
            MastList.Items.Add(New ListViewItem({VchName(Val(rs.Fields("vchtype").Value & "")), CStr(Val(rs.Fields("N").Value & "")), CStr(Val(rs.Fields("C").Value & "")), Format(Val(rs.Fields("A").Value & ""), "0.00")}))
            rs.MoveNext()
        Loop
        MastList.Items.Add(New ListViewItem({"Total", CStr(Tot(0)), CStr(Tot(1)), ""}))
    End Sub

    ' An audit trail: the day book (or inventory day book) with each voucher's last modification time.
    Private Sub LoadAuditTrail(ByVal Inventory As Boolean)
        If Inventory Then LoadInventoryDayBook() Else LoadDayBook()
        KpBackScreen1.lblTitle.Text = If(Inventory, "Audit Trail - Vouchers with Inventory Details", "Audit Trail - Vouchers with Accounting Details")
        MastList.Columns.Add("Modified On", 160)
        Dim Times As New Dictionary(Of Long, Object), rs As ADODB.Recordset = GlobalConstant.KP_Query("Select vchcode, ModificationTime From Tran1", 1)
        Do While Not rs.EOF
            Times(CLng(rs.Fields("vchcode").Value)) = rs.Fields("ModificationTime").Value
            rs.MoveNext()
        Loop
        For Each R As ListViewItem In MastList.Items
            If R.Tag IsNot Nothing AndAlso IsDate(Times(CType(R.Tag, Long())(0))) Then R.SubItems.Add(Format(Times(CType(R.Tag, Long())(0)), "dd-MM-yyyy HH:mm"))
        Next
    End Sub

    ' Voucher numbering checks over the period's vouchers, each type and series on its own: Kind "B" blank numbers, "D" a
    ' number two vouchers share, "C" the cancelled vouchers, "U" a number lower than one dated before it, "M" the numbers
    ' missing between a series' lowest and highest number.
    Private Sub LoadVchNumbering(ByVal Title As String, ByVal Kind As String)
        If Kind = "M" Then RepColumns(Title, "Voucher Type", "Series", "Missing Vch No.") Else RepColumns(Title, "Party", "Voucher Type", "Series", "Vch No.", "Date", "Amount")
        Dim SDate, EDate As Date : RepPeriod(SDate, EDate, 0)
        Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select T.vchcode, T.vchtype, T.seriescode, T.dated, T.VchNo, T.amount, (Case When T.Cancelled <> 0 Then 1 Else 0 End) as Can, (Select name From Master1 Where code = T.seriescode) as Series, (Select name From Master1 Where code = T.v1) as Party From Tran1 T Where T.vchtype <> 0 And T.dated >= ? And T.dated <= ? Order By T.vchtype, T.seriescode, T.dated, T.vchcode", 1, SDate, EDate)
        Dim Seen As New Dictionary(Of String, Integer), Rows As New List(Of Object()), Nos As New SortedDictionary(Of String, SortedSet(Of Long)), Top As New Dictionary(Of String, Long)
        Do While Not rs.EOF
            Dim Ser As String = VchName(Val(rs.Fields("vchtype").Value & "")) & vbTab & rs.Fields("Series").Value & "", No As String = Trim(rs.Fields("VchNo").Value & "")
            Dim Show As Boolean = (Kind = "B" AndAlso No = "") OrElse (Kind = "C" AndAlso Val(rs.Fields("Can").Value & "") <> 0)
            If No <> "" AndAlso IsNumeric(No) Then
                If Not Nos.ContainsKey(Ser) Then Nos(Ser) = New SortedSet(Of Long) : Top(Ser) = Long.MinValue
                Nos(Ser).Add(CLng(No))
                Show = Show OrElse (Kind = "U" AndAlso CLng(No) < Top(Ser))
                Top(Ser) = Math.Max(Top(Ser), CLng(No))
            End If
            If No <> "" Then Seen(Ser & vbTab & No) = If(Seen.ContainsKey(Ser & vbTab & No), Seen(Ser & vbTab & No), 0) + 1
            Rows.Add({rs.Fields("Party").Value & "", Split(Ser, vbTab)(0), Split(Ser, vbTab)(1), No, Format(rs.Fields("dated").Value, "dd-MM-yyyy"), Format(Val(rs.Fields("amount").Value & ""), "0.00"), Show, VchTag(rs)})
            rs.MoveNext()
        Loop
        If Kind = "M" Then
            For Each Ser In Nos.Keys
                For N As Long = Nos(Ser).Min + 1 To Nos(Ser).Max - 1
                    If Not Nos(Ser).Contains(N) Then MastList.Items.Add(New ListViewItem({Split(Ser, vbTab)(0), Split(Ser, vbTab)(1), CStr(N)}))
                Next
            Next
            Exit Sub
        End If
        For Each R In Rows
            If R(6) OrElse (Kind = "D" AndAlso R(3) <> "" AndAlso Seen(R(1) & vbTab & R(2) & vbTab & R(3)) > 1) Then MastList.Items.Add(New ListViewItem(CType(R, Object()).Take(6).Select(Function(x) CStr(x)).ToArray()) With {.Tag = R(7)})
        Next
    End Sub
End Class
