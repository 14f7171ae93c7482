' Finds the party's pending order lines and shows them as checkable rows for picking.
' LoadPurchaseOrderVch queries the main tables once and stores the result in the working table
' tempPendingRefDet. The fltr variants then query only that table, so they depend on an earlier
' load for the same party and date. OrderFilter builds each condition and appends its value to a
' shared Args list, keeping the ? placeholders in the same order as the values. ShowPendingOrders
' rebuilds MastList's columns and rows on every call.
Partial Public Class frmFetchPendingOrderVch
    Inherits System.Windows.Forms.Form

    ' The party's orders still pending up to tmpDate (VchItemRef references, method 1, of record
    ' type temprectype whose quantity less what other vouchers adjusted is above nil) into
    ' tempPendingRefDet, then all of them into MastList.
    Private Sub LoadPurchaseOrderVch(ByVal refn As String)
        ' TillDate is inlined into the SQL twice: once to limit the orders, and once to limit
        ' which vouchers count toward pq, so rows dated after tmpDate do not change it.
        Dim TillDate As String = C_MS.getLongDate(tmpDate)
        ' Clearing the table first stops rows from an earlier party or date from appearing again.
        RunTmp("Delete from tempPendingRefDet")
        ' pq sums MainQty over every VchItemRef row with the same refcode. That includes the
        ' order's own row, which passes the same date test.
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select r.refcode, r.Srno, r.vchcode, r.ItemSrno, r.Refno, r.DueDate, r.Para1, r.Para2, r.Para3, r.Para4, r.Para5, t.Dated, " & _
            "(Select Name From Master1 where Code = r.ItemCode) as ItemName, (Select Name From Master1 where Code = r.PartyCode) as PartyName, " & _
            "(Select sum(a.MainQty) From VchItemRef as a where a.refcode = r.refcode and a.vchcode in (Select vchcode From Tran1 where Dated <= " & TillDate & ")) as pq " & _
            "From VchItemRef as r inner join Tran1 as t on t.vchcode = r.vchcode where r.method = 1 and r.rectype = ? and r.PartyCode = ? and t.Dated <= " & TillDate & " order by t.Dated, r.Refno", 1, temprectype, temppartycode)
        Do While Not Rs.EOF
            ' Val turns a null or empty pq into 0, so such lines are skipped along with any whose
            ' pq is below zero.
            If Val(Rs.Fields("pq").Value & "") > 0 Then
                ' A missing or non-date due date falls back to the order date, so duedate is
                ' always filled for the Due Date filter. The thirteen ? take the values in the
                ' order listed.
                RunTmp("Insert into tempPendingRefDet (refcode, srno, vchcode, itemsrno, refno, dated, duedate, itemname, partyname, pendingqty, para1, para2, para3, para4, para5) values (?,?,?,?,?," & _
                    C_MS.getLongDate(Rs.Fields("Dated").Value) & "," & C_MS.getLongDate(If(IsDate(Rs.Fields("DueDate").Value), Rs.Fields("DueDate").Value, Rs.Fields("Dated").Value)) & ",?,?,?,?,?,?,?,?)", _
                    Rs.Fields("refcode").Value, Rs.Fields("Srno").Value, Rs.Fields("vchcode").Value, Rs.Fields("ItemSrno").Value, Rs.Fields("Refno").Value & "", Rs.Fields("ItemName").Value & "", _
                    Rs.Fields("PartyName").Value & "", Val(Rs.Fields("pq").Value & ""), Rs.Fields("Para1").Value & "", Rs.Fields("Para2").Value & "", Rs.Fields("Para3").Value & "", Rs.Fields("Para4").Value & "", Rs.Fields("Para5").Value & "")
            End If
            Rs.MoveNext()
        Loop
        ' "1 = 1" with no values shows every stored row.
        ShowPendingOrders("1 = 1", New List(Of Object))
    End Sub

    Private Sub LoadPurchaseOrderVchfltr(ByVal fltrcol As String, ByVal fltrcondtn As String, ByVal fltrvalue As String)
        Dim Args As New List(Of Object)
        ShowPendingOrders(OrderFilter(fltrcol, fltrcondtn, fltrvalue, Args), Args)
    End Sub
    Private Sub LoadPurchaseOrderVchfltr2(ByVal fltrcol As String, ByVal fltrcondtn As String, ByVal fltrvalue As String, ByVal fltrcol2 As String, ByVal fltrcondtn2 As String, ByVal fltrvalue2 As String)
        Dim Args As New List(Of Object)
        ' Both conditions share Args, so their values line up with their placeholders. AndOrEnd's
        ' list text joins them as it is.
        ShowPendingOrders(OrderFilter(fltrcol, fltrcondtn, fltrvalue, Args) & " " & AndOrEnd.ListBox1.Text & " " & OrderFilter(fltrcol2, fltrcondtn2, fltrvalue2, Args), Args)
    End Sub
    Private Sub LoadPurchaseOrderVchfltr3(ByVal fltrcol As String, ByVal fltrcondtn As String, ByVal fltrvalue As String, ByVal fltrcol2 As String, ByVal fltrcondtn2 As String, ByVal fltrvalue2 As String, ByVal fltrcol3 As String, ByVal fltrcondtn3 As String, ByVal fltrvalue3 As String)
        Dim Args As New List(Of Object)
        ' The brackets make the first two conditions bind before the third joiner, so A Or B And C
        ' is read as (A Or B) And C.
        ShowPendingOrders("(" & OrderFilter(fltrcol, fltrcondtn, fltrvalue, Args) & " " & AndOrEnd.ListBox1.Text & " " & OrderFilter(fltrcol2, fltrcondtn2, fltrvalue2, Args) & ") " & _
            AndOrEnd3.ListBox1.Text & " " & OrderFilter(fltrcol3, fltrcondtn3, fltrvalue3, Args), Args)
    End Sub

    ' One filter line (a MastList column, Having / Not Having / Starting / Containing, a value) as a
    ' condition on tempPendingRefDet; the value goes into Args. A date is typed dd-MM-yyyy.
    Private Function OrderFilter(ByVal Col As String, ByVal Cond As String, ByVal Value As String, ByVal Args As List(Of Object)) As String
        Dim Column As String = Nothing
        Select Case Col
            Case "Ref No" : Column = "refno"
            Case "Item Name" : Column = "itemname"
            Case "Party Name" : Column = "partyname"
            Case "Para1", "Para2", "Para3", "Para4", "Para5" : Column = LCase(Col)
            Case "Pen. Qty." : Column = "pendingqty"
            Case "Date", "Due Date"
                ' A value not exactly in dd-MM-yyyy makes ParseExact throw, and nothing here
                ' catches it. On a date column, Starting and Containing both act as equality.
                Dim d As String = C_MS.getLongDate(Date.ParseExact(Value, "dd-MM-yyyy", Nothing))
                Return "(" & If(Col = "Date", "dated", "duedate") & If(Cond = "Not Having", " <> ", " = ") & d & ")"
        End Select
        ' An unknown column gives an always-true condition and adds no value to Args, so later
        ' placeholders stay aligned.
        If Column Is Nothing Then Return "(1 = 1)"
        Select Case Cond
            Case "Having" : Args.Add(Value) : Return "(" & Column & " = ?)"
            Case "Not Having" : Args.Add(Value) : Return "(" & Column & " <> ?)"
            Case "Starting" : Args.Add(Value & "%") : Return "(" & Column & " like ?)"
            ' Containing, and any other condition text, matches the value anywhere in the column.
            Case Else : Args.Add("%" & Value & "%") : Return "(" & Column & " like ?)"
        End Select
    End Function

    ' MastList as checkable rows of the tempPendingRefDet rows meeting Cond; each row's Tag is
    ' vchcode;refcode;itemsrno;srno; as Button1_Click reads it.
    Private Sub ShowPendingOrders(ByVal Cond As String, ByVal Args As List(Of Object))
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.CheckBoxes = True
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True
        Dim Paras As Integer = If(GlobalConstant.ConfInventoryVij.ParameterDetails, GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter, 0)
        ' With parameters on, a count outside 1 to 5 shows all five Para columns; for example, a
        ' count of 7 shows 5. With parameters off, no Para columns are shown.
        If GlobalConstant.ConfInventoryVij.ParameterDetails And (Paras < 1 Or Paras > 5) Then Paras = 5
        MastList.Columns.Add("Ref No", 80, HorizontalAlignment.Left)
        MastList.Columns.Add("Date", 100, HorizontalAlignment.Left)
        MastList.Columns.Add("Item Name", 150, HorizontalAlignment.Left)
        For p As Integer = 1 To Paras
            MastList.Columns.Add("Para" & p, 100, HorizontalAlignment.Right)
        Next
        MastList.Columns.Add("Pen. Qty.", 100, HorizontalAlignment.Right)
        MastList.Columns.Add("Due Date", 100, HorizontalAlignment.Left)
        MastList.Columns.Add("Party Name", 150, HorizontalAlignment.Left)
        Dim Rs As ADODB.Recordset = RunTmp("Select * From tempPendingRefDet where " & Cond & " order by dated, refno", Args.ToArray())
        Do While Not Rs.EOF
            Dim Cells As New List(Of String) From {Rs.Fields("refno").Value & "", Format(Rs.Fields("dated").Value, "dd-MM-yyyy"), Rs.Fields("itemname").Value & ""}
            For p As Integer = 1 To Paras
                ' Parameter codes are shown as names, so a Para filter compares the stored code,
                ' not the shown text.
                Cells.Add(C_MS.MasterParameterCode2Name(Rs.Fields("para" & p).Value & ""))
            Next
            ' Only the display is rounded to two places; a Pen. Qty. filter compares the stored
            ' value.
            Cells.Add(KPCurrencyFormat(Val(Rs.Fields("pendingqty").Value & ""), 2))
            Cells.Add(Format(Rs.Fields("duedate").Value, "dd-MM-yyyy"))
            Cells.Add(Rs.Fields("partyname").Value & "")
            Dim Itm As New ListViewItem(Cells.ToArray())
            ' Val turns an empty srno into 0. The trailing ";" ends the last field.
            Itm.Tag = Rs.Fields("vchcode").Value & ";" & Rs.Fields("refcode").Value & ";" & Rs.Fields("itemsrno").Value & ";" & Val(Rs.Fields("srno").Value & "") & ";"
            MastList.Items.Add(Itm)
            Rs.MoveNext()
        Loop
    End Sub

    ' SQL with ? values on the working (temporary) database.
    Private Function RunTmp(ByVal Sql As String, ByVal ParamArray Values() As Object) As ADODB.Recordset
        Return GlobalConstant.KP_Query(Sql, 2, Values)
    End Function
End Class
