Partial Public Class ImportFromAcessSql
    ' The columns of the source company list; a row's Tag is "name;code;latest year;" as
    ' cmdSelect_Click reads it (the year as "2023-2024", the year file being db2023).
    Private Sub ListSetup()
        ListView1.Items.Clear()
        ListView1.Columns.Clear()
        ListView1.View = View.Details
        ListView1.GridLines = True
        ListView1.FullRowSelect = True
        ListView1.Columns.Add("Company Name", 375, HorizontalAlignment.Left)
        ListView1.Columns.Add("Code", 100, HorizontalAlignment.Left)
        ListView1.Columns.Add("Fin. Year", 180, HorizontalAlignment.Left)
    End Sub

    Private Sub AddCompany(ByVal Name As String, ByVal Code As String, ByVal LastFY As Integer)
        Dim FinYear As String = LastFY & "-" & (LastFY + 1)
        Dim Row As New ListViewItem(New String() {Name, Code, FinYear})
        Row.Tag = Name & ";" & Code & ";" & FinYear & ";"
        ListView1.Items.Add(Row)
    End Sub

    ' The companies of the chosen desktop data folder: each COMP* folder with a db.dds and year
    ' files db20yy.dds, by the name in its CompanyInfo and its latest year file.
    Private Sub LoadAccessCompany()
        ListSetup()
        If Not System.IO.Directory.Exists(KpTextBox1.TextBox1.Text) Then Exit Sub
        For Each CompDir As String In System.IO.Directory.GetDirectories(KpTextBox1.TextBox1.Text, "COMP*")
            Dim FYFiles() As String = System.IO.Directory.GetFiles(CompDir, "db2*.dds")
            If FYFiles.Length = 0 Or Not System.IO.File.Exists(CompDir & "\db.dds") Then Continue For
            Array.Sort(FYFiles)
            Dim LastFY As Integer = CInt(Val(Replace(System.IO.Path.GetFileNameWithoutExtension(FYFiles(UBound(FYFiles))), "db", "")))
            If cnnOLEDB.State = ConnectionState.Open Then cnnOLEDB.Close()
            cnnOLEDB.ConnectionString = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;data source= " & CompDir & "\db.dds"
            cnnOLEDB.Open()
            cmdOLEDB.CommandText = "select name from companyinfo group by name"
            cmdOLEDB.Connection = cnnOLEDB
            Dim dr As System.Data.OleDb.OleDbDataReader = cmdOLEDB.ExecuteReader
            While dr.Read
                AddCompany(dr(0).ToString, System.IO.Path.GetFileName(CompDir), LastFY)
            End While
            dr.Close()
            cnnOLEDB.Close()
        Next
    End Sub

    ' The companies on the chosen SQL server: each DollarComp..._db database with its latest year
    ' database (Dollar<code>_db20yy) and the name in its CompanyInfo.
    Private Sub LoadSqlCompany()
        ListSetup()
        Dim ConStr As String = "Data Source=" & txtSqlServerName.TextBox1.Text & ";User ID=" & txtSqlUserID.TextBox1.Text & ";Password=" & txtSqlPassword.TextBox1.Text & ";Initial Catalog=master"
        Dim Names As New List(Of String)
        Using Con As New SqlClient.SqlConnection(ConStr)
            Con.Open()
            Using Rd As SqlClient.SqlDataReader = New SqlClient.SqlCommand("select name from sys.databases where name like 'Dollar%_db%' order by name", Con).ExecuteReader
                While Rd.Read
                    Names.Add(Rd.GetString(0))
                End While
            End Using
        End Using
        For Each Db As String In Names
            If Not Db.EndsWith("_db") Then Continue For
            Dim Code As String = Mid(Db, 7, Len(Db) - 9)
            Dim Years As List(Of String) = Names.FindAll(Function(N) N.StartsWith(Db & "20"))
            If Years.Count = 0 Then Continue For
            Years.Sort()
            Dim LastFY As Integer = CInt(Val(Mid(Years(Years.Count - 1), Len(Db) + 1)))
            Using Con As New SqlClient.SqlConnection(Replace(ConStr, "Initial Catalog=master", "Initial Catalog=" & Db))
                Con.Open()
                Using Rd As SqlClient.SqlDataReader = New SqlClient.SqlCommand("select name from CompanyInfo group by name", Con).ExecuteReader
                    While Rd.Read
                        AddCompany(Rd.GetString(0), Code, LastFY)
                    End While
                End Using
            End Using
        Next
    End Sub

    ' The source company's users (its UserControl), read from the company database cmdSelect_Click
    ' chose: the desktop db.dds or the server's Dollar<code>_db.
    Private Function SourceUser(ByVal UserName As String) As DataTable
        Dim T As New DataTable
        If ImportFrom = "Access" Then
            Using Con As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;data source= " & C_DataBasePath)
                Dim Cmd As New System.Data.OleDb.OleDbCommand("SELECT Password FROM UserControl where [Name] = ?", Con)
                Cmd.Parameters.AddWithValue("Name", UserName)
                Con.Open()
                T.Load(Cmd.ExecuteReader)
            End Using
        Else
            Using Con As New SqlClient.SqlConnection("Data Source=" & SqlServerName & ";User ID=" & SqlUserID & ";Password=" & SqlPassword & ";Initial Catalog=" & C_DataBasePath)
                Dim Cmd As New SqlClient.SqlCommand("SELECT Password FROM UserControl where [Name] = @Name", Con)
                Cmd.Parameters.AddWithValue("@Name", UserName)
                Con.Open()
                T.Load(Cmd.ExecuteReader)
            End Using
        End If
        Return T
    End Function

    Private Function CheckUserExists() As Boolean
        Return SourceUser(txtUserName.TextBox1.Text).Rows.Count > 0
    End Function

    ' The typed password is the user's (compared in capitals, as frmDelete compares it).
    Private Function CheckPassAccess_Valid() As Boolean
        Dim T As DataTable = SourceUser(txtUserName.TextBox1.Text)
        Return T.Rows.Count > 0 AndAlso UCase(txtPassword.TextBox1.Text) = UCase(DecryptPassword(T.Rows(0)("Password") & ""))
    End Function
End Class
