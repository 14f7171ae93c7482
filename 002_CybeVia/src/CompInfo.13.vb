Partial Module CompInfo
    ' The Nepali calendar database's table in NepaliDate.dds: each Roman date with its Nepali day, month and
    ' year, as the date boxes and company creation look them up.
    Sub CreateNepalidateDatabase()
        Dim Conn As New ADODB.Connection
        Conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Data source = " & My.Application.Info.DirectoryPath & "\NepaliDate.dds"
        Conn.Open()
        Try
            Conn.Execute("CREATE TABLE Nepalidate ([RomanDate] DATETIME, [NepaliDay] DOUBLE, [NepaliMonth] DOUBLE, [NepaliYear] DOUBLE)")
        Finally
            Conn.Close()
        End Try
    End Sub
End Module
