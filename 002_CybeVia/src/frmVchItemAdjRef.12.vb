Partial Public Class frmVchItemAdjRef
    ' 1 (with the message) when nothing of the item is adjusted against reference RefCode on this form (its
    ' method 2 working rows), else 0.
    Private Function CheckVal_Qty(ByRef Msg As String, ByVal RecType As Integer, ByVal RefCode As Object, ByVal ItemCode As Long, ByVal FID As String, ByVal VchCode As Long) As Integer
        Dim Rs As ADODB.Recordset = C_EQ.RunTmpSqlQueryReturn("Select sum(MainQty) as mq, sum(AltQty) as aq, sum(SubQty) as sq, max(RefNo) as rn From VchItemRef where FormID = '" & Replace(FID, "'", "''") & "' and Method = 2 and ItemCode = " & ItemCode & " and RefCode = " & Val(RefCode & ""), 1)
        If Rs.EOF Then Return 0
        If Val(Rs.Fields("mq").Value & "") <> 0 Or Val(Rs.Fields("aq").Value & "") <> 0 Or Val(Rs.Fields("sq").Value & "") <> 0 Then Return 0
        Msg = "No Quantity Adjusted in Ref. No. " & If(IsDBNull(Rs.Fields("rn").Value), RefCode & "", Rs.Fields("rn").Value & "")
        Return 1
    End Function

    ' The number of parameter combinations adjusted against RefCode on this form that the reference's own
    ' (method 1) rows do not carry, with the message; warningvalue is the setting for such a mismatch
    ' (MatchPramDuringRefAdj: 2 refuses, 1 asks). 0 when parameters need not match or all do.
    Private Function CheckVal_Parameter(ByRef Msg As String, ByVal RecType As Integer, ByVal VchCode As Long, ByVal RefCode As String, ByVal VchType As Long, ByVal ItemCode As Long, ByRef WarnValue As Integer, ByVal FID As String) As Integer
        WarnValue = GlobalConstant.ConfWarningVij.MatchPramDuringRefAdj
        If WarnValue = 0 Then Return 0
        Dim Own As New List(Of String)
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select Para1, Para2, Para3, Para4, Para5, Refno From VchItemRef where refcode = ? and method = 1 and vchcode <> ?", 1, RefCode, VchCode)
        Dim RefNo As String = RefCode
        Do Until Rs.EOF
            Own.Add(Rs.Fields("Para1").Value & "|" & Rs.Fields("Para2").Value & "|" & Rs.Fields("Para3").Value & "|" & Rs.Fields("Para4").Value & "|" & Rs.Fields("Para5").Value)
            If Not IsDBNull(Rs.Fields("Refno").Value) Then RefNo = Rs.Fields("Refno").Value & ""
            Rs.MoveNext()
        Loop
        Dim Count As Integer = 0
        Rs = C_EQ.RunTmpSqlQueryReturn("Select Para1, Para2, Para3, Para4, Para5 From VchItemRef where FormID = '" & Replace(FID, "'", "''") & "' and Method = 2 and ItemCode = " & ItemCode & " and RefCode = " & Val(RefCode) & " group by Para1, Para2, Para3, Para4, Para5", 1)
        Do Until Rs.EOF
            If Not Own.Contains(Rs.Fields("Para1").Value & "|" & Rs.Fields("Para2").Value & "|" & Rs.Fields("Para3").Value & "|" & Rs.Fields("Para4").Value & "|" & Rs.Fields("Para5").Value) Then Count += 1
            Rs.MoveNext()
        Loop
        If Count > 0 Then Msg = "Parameters adjusted do not match those of Ref. No. " & RefNo
        Return Count
    End Function
End Class
