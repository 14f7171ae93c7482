Partial Class frmVchSeries
    ' A new voucher series is a Master1 row of type 21: Name the series name, Alias its tag (read back by
    ' LoadVchSeries and MasterSeriesIDName2Code). Code is the next free Master1 code, handed back in Code.
    Private Sub SaveNewSeriesMaster(ByRef Code As Long, ByVal Tag As String, ByVal Name As String)
        Dim rs As ADODB.Recordset = C_EQ.RunSqlQueryReturn("Select Max(Code) as MaxCode From Master1", 1)
        Code = If(rs.EOF OrElse IsDBNull(rs.Fields("MaxCode").Value), 0, CLng(rs.Fields("MaxCode").Value)) + 1
        GlobalConstant.KP_Query("Insert into Master1 (Code, MasterType, Name, Alias) Values (?, 21, ?, ?)", 1, Code, Name, Tag)
    End Sub
End Class
