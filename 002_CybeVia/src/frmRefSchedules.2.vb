Partial Public Class frmRefSchedules
    ' Apply: the item line's references (VchItemRef rows of this form and ItemGridSrno, of the kind
    ' (method) its first row has) are
    ' replaced by a schedule from the start to the end date, one reference per day, week or month
    ' numbered RefNo/1, RefNo/2 ..., each due on its date. "Average" spreads MainQty evenly (the
    ' last takes the rounding rest); "Equal" gives each the typed quantity. Alt and sub
    ' quantities follow in proportion to the main one.
    Private Sub CmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim SqlFormID As String = Replace(FormID, "'", "''")
        Dim Src As ADODB.Recordset = C_EQ.RunTmpSqlQueryReturn("select * from VchItemRef where FormID = '" & SqlFormID & "' and ItemSrNo = " & ItemGridSrno & " order by Srno", 1)
        If Src.EOF Or txtDateEnd.TextDateBefore < txtDateStart.TextDateBefore Then
            Me.Close()
            Exit Sub
        End If
        Dim Steps As New List(Of Date)
        Dim D As Date = txtDateStart.TextDateBefore
        Do While D <= txtDateEnd.TextDateBefore
            Steps.Add(D)
            If txtFreq.TextBox1.Text = "Weekly" Then
                D = D.AddDays(7)
            ElseIf txtFreq.TextBox1.Text = "Monthly" Then
                D = D.AddMonths(1)
            Else
                D = D.AddDays(1)
            End If
        Loop
        Dim Per As Double = Val(txtQty.TextBox1.Text)
        If txtBasis.TextBox1.Text = "Average" Then Per = Math.Round(MainQty / Steps.Count, CInt(ConfInventoryVij.QtyDecimal))
        Dim ItemCode As Object = Src.Fields("ItemCode").Value, Party As Object = Src.Fields("PartyCode").Value, Rec As Object = Src.Fields("rectype").Value
        Dim MC As Object = Src.Fields("MCCode").Value, AdjRec As Object = Src.Fields("AdjRecType").Value, Method As Object = Src.Fields("method").Value
        C_EQ.RunTmpSqlQueryExecute("delete from VchItemRef where FormID = '" & SqlFormID & "' and ItemSrNo = " & ItemGridSrno & " and method = " & Val(Method & ""), 1)
        Dim Given As Double = 0
        For n As Integer = 0 To Steps.Count - 1
            Dim Qty As Double = If(txtBasis.TextBox1.Text = "Average" And n = Steps.Count - 1, MainQty - Given, Per)
            Given += Qty
            Dim Share As Double = If(MainQty = 0, 0, Qty / MainQty)
            C_EQ.RunTmpSqlQueryExecute("insert into VchItemRef (FormID,Srno,ItemCode,method,ItemSrno,PartyCode,rectype,MCCode,refcode,vchcode,VchType,AdjRecType,Refno,vchno,DueDate,MainQty,AltQty,SubQty) values ('" &
                SqlFormID & "'," & n & "," & Val(ItemCode & "") & "," & Val(Method & "") & "," & ItemGridSrno & "," & Val(Party & "") & "," & Val(Rec & "") & "," & Val(MC & "") & ",0," & Vchcode & "," & Vchtype & "," & Val(AdjRec & "") & ",'" &
                Replace(txtRefNo.TextBox1.Text & "/" & (n + 1), "'", "''") & "','" & Replace(VchNo & "", "'", "''") & "',#" & Format(Steps(n), "dd-MMM-yyyy") & "#," &
                Str(Qty) & "," & Str(AltQty * Share) & "," & Str(SubQty * Share) & ")", 1)
        Next
        CompInfo.YesNoClick = 1
        Me.Close()
    End Sub
End Class
