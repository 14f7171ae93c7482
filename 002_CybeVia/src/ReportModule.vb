' Group filters of the reports and bulk prints: a group's code and the codes of every group under it, each
' followed by a comma, for an "in (...)" list that the caller closes with -1. An unknown group gives "".
Public Module ReportModule
    Public Function getAccGrp(ByVal GroupName As String) As String
        Return GroupWithSubGroups(GroupName, 1)
    End Function

    Public Function getItemGrp(ByVal GroupName As String) As String
        Return GroupWithSubGroups(GroupName, 5)
    End Function

    ' Default dates of a report filter (dd-MM-yyyy): from the start of the year's books (the year's first day, or
    ' the day the books begin if later) to the date of the latest voucher (the books' first day when there is none).
    Public Function RepFilterStartDate() As String
        Dim D As Date = CompanyInfoIxdatix.FYBegin
        If CompanyInfoIxdatix.BooksFrom > D Then D = CompanyInfoIxdatix.BooksFrom
        Return Format(D, "dd-MM-yyyy")
    End Function

    Public Function RepFilterEndDate() As String
        Return GlobalConstant.C_MS.GetLastTransReportDate(CompanyInfoIxdatix.BooksFrom)
    End Function

    Private Function GroupWithSubGroups(ByVal GroupName As String, ByVal MastType As Integer) As String
        Dim Result As String = ""
        Dim Pending As New Queue(Of Long)
        Dim Seen As New HashSet(Of Long)
        Dim Code As Long = GlobalConstant.C_MS.MasterName2Code(GroupName, MastType, 0)
        If Code <> 0 Then Pending.Enqueue(Code)
        Do While Pending.Count > 0
            Code = Pending.Dequeue()
            If Seen.Add(Code) Then
                Result &= Code & ","
                Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("select code from master1 where mastertype = " & MastType & " and parentgrp = " & Code, 1)
                Do While Not Rs.EOF
                    Pending.Enqueue(CLng(Rs.Fields("code").Value))
                    Rs.MoveNext()
                Loop
            End If
        Loop
        Return Result
    End Function
End Module
