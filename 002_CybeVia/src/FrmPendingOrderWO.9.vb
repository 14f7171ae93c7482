Partial Public Class FrmPendingOrderWO
    ' The pending list is filled the first time the window comes up (Load leaves firstTimeActive False).
    Private Sub FrmPendingOrderWO_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If firstTimeActive Then Exit Sub
        firstTimeActive = True
        LoadPurchaseOrderVch(0)
    End Sub

    ' The orders still pending up to tmpDate (VchItemRef references, method 1, of record type temprectype, of
    ' the party unless temppartycode is 0, of the chosen processes for job cards) into tempPendingRefDet, then
    ' all of them into MastList through the list builder.
    Private Sub LoadPurchaseOrderVch(ByVal refn As String)
        Dim TillDate As String = C_MS.getLongDate(tmpDate)
        RunTmp("Delete from tempPendingRefDet")
        Dim ProcessCond As String = ""
        Dim SafeProcess As String = New String(If(tmpProcess, "").Where(Function(ch) Char.IsDigit(ch) OrElse ch = ","c OrElse ch = "-"c).ToArray())
        If temprectype = 41 And tmpGetProcessRange <> "ALL" And SafeProcess.Trim(","c) <> "" Then ProcessCond = " and r.v4 in (" & SafeProcess.Trim(","c) & ")"
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select r.refcode, r.Srno, r.vchcode, r.ItemSrno, r.Refno, r.DueDate, r.Para1, r.Para2, r.Para3, r.Para4, r.Para5, r.T1, r.v4, r.v6, t.Dated, " &
            "(Select Name From Master1 where Code = r.ItemCode) as ItemName, (Select Name From Master1 where Code = r.PartyCode) as PartyName, " &
            "(Select sum(a.MainQty) From VchItemRef as a where a.refcode = r.refcode and a.vchcode in (Select vchcode From Tran1 where Dated <= " & TillDate & ")) as pq " &
            "From VchItemRef as r inner join Tran1 as t on t.vchcode = r.vchcode where r.method = 1 and r.rectype = ? and (r.PartyCode = ? or ? = 0) and t.Dated <= " & TillDate & ProcessCond & " order by t.Dated, r.Refno", 1, temprectype, temppartycode, temppartycode)
        Do While Not Rs.EOF
            If Val(Rs.Fields("pq").Value & "") > 0 Then
                RunTmp("Insert into tempPendingRefDet (refcode, srno, vchcode, itemsrno, refno, dated, duedate, itemname, partyname, pendingqty, para1, para2, para3, para4, para5, t1, v4, v6) values (?,?,?,?,?," &
                    C_MS.getLongDate(Rs.Fields("Dated").Value) & "," & C_MS.getLongDate(If(IsDate(Rs.Fields("DueDate").Value), Rs.Fields("DueDate").Value, Rs.Fields("Dated").Value)) & ",?,?,?,?,?,?,?,?,?,?,?)",
                    Rs.Fields("refcode").Value, Rs.Fields("Srno").Value, Rs.Fields("vchcode").Value, Rs.Fields("ItemSrno").Value, Rs.Fields("Refno").Value & "", Rs.Fields("ItemName").Value & "",
                    Rs.Fields("PartyName").Value & "", Val(Rs.Fields("pq").Value & ""), Rs.Fields("Para1").Value & "", Rs.Fields("Para2").Value & "", Rs.Fields("Para3").Value & "", Rs.Fields("Para4").Value & "",
                    Rs.Fields("Para5").Value & "", Rs.Fields("T1").Value & "", Val(Rs.Fields("v4").Value & ""), Val(Rs.Fields("v6").Value & ""))
            End If
            Rs.MoveNext()
        Loop
        LoadPurchaseOrderVchfltr("Ref No", "Containing", "")
    End Sub

    ' OK on the list: the ticked references (Tag vchcode;refcode;itemsrno;srno;) as comma lists, their pending
    ' quantity in txtQty, then the process BOMs producing their item to pick from.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim V As New List(Of String), R As New List(Of String), I As New List(Of String), P As New List(Of String)
        For Each It As ListViewItem In MastList.CheckedItems
            Dim T() As String = Split(It.Tag & "", ";")
            V.Add(T(0)) : R.Add(T(1)) : I.Add(T(2)) : P.Add(T(3))
        Next
        If R.Count = 0 Then Exit Sub
        txtVchcode.Text = String.Join(",", V) : txtRefCode.Text = String.Join(",", R) : txtItemSrno.Text = String.Join(",", I) : txtParaSrno.Text = String.Join(",", P)
        Dim Rs As ADODB.Recordset = RunTmp("Select itemname, sum(pendingqty) as q From tempPendingRefDet where refcode in (" & String.Join(",", R.Select(Function(x) CStr(CLng(Val(x))))) & ") group by itemname")
        Dim ItemName As String = If(Rs.EOF, "", Rs.Fields("itemname").Value & "")
        Dim Qty As Double = 0
        Do Until Rs.EOF
            Qty += Val(Rs.Fields("q").Value & "")
            Rs.MoveNext()
        Loop
        txtQty.Text = KPQuantityFormat(Qty, GlobalConstant.ConfInventoryVij.QtyDecimal)
        Label1.Text = "Item : " & ItemName
        ListBox1.Items.Clear()
        Dim B As ADODB.Recordset = GlobalConstant.KP_Query("Select Name From Master1 where MasterType = ? and V1 = ? order by Name", 1, GlobalConstant.ConstMasterProcessBOM, C_MS.MasterName2Code(ItemName, 6, 0))
        Do Until B.EOF
            ListBox1.Items.Add(B.Fields("Name").Value & "")
            B.MoveNext()
        Loop
        If ListBox1.Items.Count = 0 Then Me.Close() : Exit Sub
        ListBox1.SelectedIndex = 0
        GroupBox1.Visible = True
        GroupBox1.BringToFront()
        ListBox1.Focus()
    End Sub

    ' OK on the process BOM list: the chosen process BOM goes back with the picked references.
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        txtProcessBOM.Text = ListBox1.Text
        txtProcessBomSlashBom.Text = ListBox1.Text
        Me.Close()
    End Sub

    ' SQL with ? values on the working (temporary) database.
    Private Function RunTmp(ByVal Sql As String, ByVal ParamArray Values() As Object) As ADODB.Recordset
        Return GlobalConstant.KP_Query(Sql, 2, Values)
    End Function
    ' OK beside the target material centre (voucher type 5), as in frmFetchPendingOrderVch: on to the pending list.
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Me.MastList.Items.Count > 0 Then
            Me.MastList.TopItem.Selected = True
            Me.MastList.Focus()
        Else
            Me.Button2.Focus()
        End If
    End Sub
End Class
