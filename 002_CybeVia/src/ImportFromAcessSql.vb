' Copies a company's data into the current company's SQL Server databases, either from Access
' files or from SQL Server catalogs. The form runs as a three-step wizard. First the source
' location is chosen and cmdDown lists the companies. Then cmdSelect turns the chosen company into
' two source paths, C_DataBasePath and DataBasePath, and checks the source. Finally a user name
' and password must validate before CmdImport empties each target table and refills it from the
' matching source table. The class fields carry the chosen paths, the credentials and the
' ImportFailed flag between these handlers.
Imports System.Data.OleDb
Imports System.IO
Imports GALRAZO
Public Class ImportFromAcessSql
    ''' <summary>
    ''' Shared by CheckSuperPassAccess, which repoints it at each selected company's db.dds.
    ''' ImportDatatable and AcessToSql declare their own local connection of the same name instead.
    ''' </summary>
    Dim cnnOLEDB As New OleDbConnection
    Dim cmdOLEDB As New OleDbCommand
    Dim cmdInsert As New OleDbCommand
    Dim cmdUpdate As New OleDbCommand
    Dim cmdDelete As New OleDbCommand
    Dim SqlDBConString As String
    Dim SqlDBFYConString As String
    ''' <summary>
    ''' Reused by SqlToAcess and CheckSuperPassSQL; each of them builds a new connection and reader
    ''' before use.
    ''' </summary>
    Dim SqlDBCon As SqlClient.SqlConnection
    Dim SqlDBFYCon As SqlClient.SqlConnection
    Dim SqlComand As SqlClient.SqlCommand
    Dim sqlReader As SqlClient.SqlDataReader
    ''' <summary>
    ''' Set by cmdSelect_Click and read by the import methods. In Access mode they hold file paths;
    ''' otherwise they hold SQL Server catalog names.
    ''' </summary>
    Dim DataPath As String
    Dim CompCode As String
    Dim CompanyName As String
    Dim DataBasePath As String
    Dim C_DataBasePath As String
    Dim SqlServerName As String
    Dim SqlUserID As String
    Dim SqlPassword As String
    ''' <summary>
    ''' Set by the caller before the form loads. Only the exact text "Access" selects the Access
    ''' path; any other value is treated as a SQL Server source.
    ''' </summary>
    Public ImportFrom As String
    ''' <summary>
    ''' Set only by the two validate handlers and cleared by cmdSelect_Click and cmdChange_Click.
    ''' CmdImport_Click refuses to run unless both are True.
    ''' </summary>
    Dim UserTrue As Boolean
    Dim PasswordTrue As Boolean
    ''' <summary>
    ''' Reset at the start of each import and set by either copy routine's error handler. It stops
    ''' the table loops and makes CmdImport_Click skip the success message.
    ''' </summary>
    Dim ImportFailed As Boolean

    Private Sub ImportFromAcessSql_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Private Sub ImportFromAcessSql_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me

        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.lblTitle.Text = "Import Data From Acess"


        ' Registry.GetValue returns Nothing when the key or value is missing, so the matching text
        ' box simply starts empty.
        Dim SetDataDir As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetDataDir", Nothing)
        Dim SetDollarDB As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetSQLDatabase", Nothing)
        Dim SetServer As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetServer", Nothing)
        Dim SetUser As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetUser", Nothing)
        Dim SetPass As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetPassword", Nothing)

        ' Only the settings for the chosen source are prefilled; the other side's boxes are
        ' blanked and, below, disabled.
        If ImportFrom = "Access" Then
            KpTextBox1.TextBox1.Text = SetDataDir
            KpTextBox2.TextBox1.Text = ""
            txtSqlServerName.TextBox1.Text = ""
            txtSqlUserID.TextBox1.Text = ""
            txtSqlPassword.TextBox1.Text = ""

        Else
            KpTextBox1.TextBox1.Text = ""
            KpTextBox2.TextBox1.Text = SetDollarDB
            txtSqlServerName.TextBox1.Text = SetServer
            txtSqlUserID.TextBox1.Text = SetUser
            txtSqlPassword.TextBox1.Text = SetPass

        End If
        If ImportFrom = "Access" Then
            KpGroup3.Enabled = False
            Label5.Enabled = False
            KpTextBox2.Enabled = False
            Label6.Enabled = False
            txtSqlServerName.Enabled = False
            Label7.Enabled = False
            txtSqlUserID.Enabled = False
            Label8.Enabled = False
            txtSqlPassword.Enabled = False
        Else
            KpGroup1.Enabled = False
            Label4.Enabled = False
            KpTextBox1.Enabled = False
            cmdBrowseDataPath.Enabled = False
        End If

        cmdDown.Visible = True
        cmdUp.Visible = False

    End Sub
    ''' <summary>
    ''' Runs in two passes. The first copies every user table of C_DataBasePath with DB_Type 0; the
    ''' second copies every user table of DataBasePath with DB_Type 1. Each target table is emptied
    ''' before its rows are copied.
    ''' </summary>
    Private Sub ImportDatatable()
        Dim Ctr As Integer = 1
        KpBackScreen1.ProgBar.Visible = True
        Dim Query As String
        Dim dbSchemaTable As DataTable
        Dim dbSchemaRow As DataRow
        Using objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database" _
                    & " Password=YOUR_DB_PASSWORD;" _
                    & "Data Source=" & C_DataBasePath & ";")
            objConnection.Open()
            ' The fourth restriction value, "TABLE", limits the schema rows to user tables,
            ' leaving out system tables and views.
            dbSchemaTable = objConnection.GetSchema("TABLES", New String() {Nothing, Nothing, Nothing, "TABLE"})
            For Each dbSchemaRow In dbSchemaTable.Rows
                ' Worked example: on table 3 of 12 the value is 3/12*100 = 25. The result is
                ' rounded when it is stored in the progress bar.
                KpBackScreen1.ProgBar.Value = (Ctr / dbSchemaTable.Rows.Count) * 100
                Ctr = Ctr + 1
                Application.DoEvents()
                Label3.Text = dbSchemaRow("TABLE_NAME").ToString
                Application.DoEvents()
                Query = "select * from " & QuoteName(dbSchemaRow("TABLE_NAME").ToString)
                ' Emptying the target first means the copy replaces its contents rather than
                ' adding to them.
                C_EQ.RunSqlQueryExecute("delete from " & QuoteName(dbSchemaRow("TABLE_NAME").ToString))
                AcessToSql(Query, 0)
                ' Ending here leaves the remaining tables uncopied; CmdImport_Click then hides the
                ' progress controls.
                If ImportFailed Then Exit Sub
            Next
        End Using
        Label3.Text = ""
        Dim dbSchemaTable1 As DataTable
        Dim dbSchemaRow1 As DataRow
        ' This local connection shadows the class field of the same name, so
        ' CheckSuperPassAccess's connection is not touched.
        Using cnnOLEDB As New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database" _
           & " Password=YOUR_DB_PASSWORD;" _
           & "Data Source=" & DataBasePath & ";")
            cnnOLEDB.Open()
            dbSchemaTable1 = cnnOLEDB.GetSchema("TABLES", New String() {Nothing, Nothing, Nothing, "TABLE"})
            For Each dbSchemaRow1 In dbSchemaTable1.Rows
                ' Ctr is not reset between passes. If the first pass had 10 tables, Ctr starts
                ' here at 11, so with 15 tables the bar shows 73. Once the ratio would exceed 100,
                ' this guard stops further updates.
                If (Ctr / dbSchemaTable1.Rows.Count) * 100 <= 100 Then
                    KpBackScreen1.ProgBar.Value = (Ctr / dbSchemaTable1.Rows.Count) * 100
                    Ctr = Ctr + 1
                    Application.DoEvents()
                End If
                Label3.Text = dbSchemaRow1("TABLE_NAME").ToString
                Application.DoEvents()
                Query = "select * from " & QuoteName(dbSchemaRow1("TABLE_NAME").ToString)
                ' Unlike the first pass, the delete here is sent with the extra arguments 1 and 0,
                ' alongside DB_Type 1 below.
                C_EQ.RunSqlQueryExecute("delete from " & QuoteName(dbSchemaRow1("TABLE_NAME").ToString), 1, 0)
                AcessToSql(Query, 1)
                If ImportFailed Then Exit Sub
            Next
        End Using
        Label3.Text = ""
    End Sub
    ''' <summary>
    ''' Reads the whole source table into a DataTable and writes its rows into the same-named table
    ''' of the target SQL Server catalog. DB_Type chooses both ends: 1 pairs DataBasePath with
    ''' CompInfo.DatabaseFullPath, and 0 pairs C_DataBasePath with that name minus its last four
    ''' characters. Any error jumps to ErrorHandler.
    ''' </summary>
    Private Sub AcessToSql(ByVal SqlQuery As String, Optional ByVal DB_Type As Integer = 1)

        Dim SetPass As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetPassword", Nothing)
        Dim SetUser As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetUser", Nothing)
        Dim SetServer As String = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\CybeVia\", "SetServer", Nothing)
        On Error GoTo ErrorHandler
        Dim YourData As New DataTable
        Dim tmpAcessPath As String : If DB_Type = 1 Then tmpAcessPath = DataBasePath
        If DB_Type = 0 Then tmpAcessPath = C_DataBasePath

        Using cnnOLEDB As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;" _
                    & "Data Source=" & tmpAcessPath & ";")
            Dim adp As New OleDb.OleDbDataAdapter(New OleDb.OleDbCommand(SqlQuery, cnnOLEDB))
            ' With AcceptChangesDuringFill off, every filled row stays in the Added state. That is
            ' what makes adp.Update below send an INSERT for each row; with it on, Update would
            ' write nothing.
            adp.AcceptChangesDuringFill = False
            adp.Fill(YourData)
        End Using
        Dim tmpSqlDB As String
        If DB_Type = 1 Then tmpSqlDB = CompInfo.DatabaseFullPath
        ' Example: a full name of "X_db2023" becomes the catalog "X_db".
        If DB_Type = 0 Then tmpSqlDB = Mid$(CompInfo.DatabaseFullPath, 1, Len(CompInfo.DatabaseFullPath) - 4)
        Using cnnSQLDB As New System.Data.SqlClient.SqlConnection("Initial Catalog=" & tmpSqlDB & ";Data Source=" & SetServer & " ;User " _
                    & "ID=" & SetUser & ";Password=" & SetPass & "")
            ' The same "select * from [table]" text is reused against SQL Server so that
            ' SqlCommandBuilder can read the target table's schema and build the INSERT command
            ' from it.
            Dim SqlCmd As New SqlClient.SqlCommand(SqlQuery, cnnSQLDB)
            Dim adp As New SqlClient.SqlDataAdapter(SqlCmd)
            Dim bld As New SqlClient.SqlCommandBuilder(adp)
            Dim c As SqlClient.SqlCommand = bld.GetInsertCommand()
            c.Connection = cnnSQLDB

            adp.InsertCommand = c
            adp.Update(YourData)


        End Using
        Exit Sub
' A failed table shows its message, marks the import as failed and returns, so ImportDatatable stops.
ErrorHandler:
        ImportFailed = True
        MsgBox(Err.Description)

    End Sub
    ''' <summary>
    ''' Connects to the server's master catalog and reaches each source catalog through three-part
    ''' INFORMATION_SCHEMA names. For every table listed, it empties the same-named target table and
    ''' refills it through an INSERT ... SELECT whose FROM clause names the source with a bracketed
    ''' ODBC connect string. It does this first for C_DataBasePath and then for DataBasePath; the
    ''' second group's statements pass the extra argument 1.
    ''' </summary>
    Private Sub SqlToAcess()
        On Error GoTo ErrorHandler
        Dim Sqlquery As String = ""
        Dim Execquery As String = ""

        Dim length As Integer
        Dim RowCtr As Integer
        Dim ctr As Integer
        SqlDBConString = "Data Source=" & SqlServerName & ";User ID=" _
            & SqlUserID & ";Password=" & SqlPassword & ";Initial Catalog=master"
        SqlDBCon = New SqlClient.SqlConnection(SqlDBConString)
        If SqlDBCon.State = ConnectionState.Open Then
            SqlDBCon.Close()
        End If
        SqlDBCon.Open()
        length = 0
        ctr = 1
        KpBackScreen1.ProgBar.Visible = True
        ' The count is only used to scale the progress bar. When it is zero the name loop below
        ' has no rows, so no division by zero can occur.
        Sqlquery = " select count(TABLE_NAME) from " & QuoteName(C_DataBasePath) & ".INFORMATION_SCHEMA.TABLES  "
        SqlComand = New SqlClient.SqlCommand(Sqlquery, SqlDBCon)
        sqlReader = SqlComand.ExecuteReader
        While sqlReader.Read = True
            length = CDbl(sqlReader(0).ToString)
        End While
        ' A SqlConnection allows one open reader at a time unless MARS is enabled, which this
        ' connection string does not do. The count reader must therefore close before the name
        ' query runs.
        sqlReader.Close()
        Sqlquery = "select TABLE_NAME from " & QuoteName(C_DataBasePath) & ".INFORMATION_SCHEMA.TABLES order by TABLE_NAME "
        SqlComand = New System.Data.SqlClient.SqlCommand(Sqlquery, SqlDBCon)
        sqlReader = SqlComand.ExecuteReader
        ctr = 1
        While sqlReader.Read = True

            KpBackScreen1.ProgBar.Value = (ctr / length) * 100
            ctr = ctr + 1
            Application.DoEvents()
            Execquery = "delete from " & QuoteName(sqlReader(0).ToString) & ""
            C_EQ.RunSqlQueryExecute(Execquery)
            ' OdbcAttr makes each value fit inside the connect string's brackets, and QuoteName
            ' brackets the table name on both sides.
            Execquery = "insert INTO " & QuoteName(sqlReader(0).ToString) & " select *  FROM [ODBC;Driver=SQL Server;Server=" _
                & OdbcAttr(SqlServerName) & ";DATABASE=" & OdbcAttr(C_DataBasePath) & ";UID=" _
                        & OdbcAttr(SqlUserID) & ";PWD=" & OdbcAttr(SqlPassword) & ";]." & QuoteName(sqlReader(0).ToString) & ""
            C_EQ.RunSqlQueryExecute(Execquery)
            Application.DoEvents()
        End While
        sqlReader.Close()
        '-----------------------fy data-----------------------------
        Sqlquery = " select count(TABLE_NAME) from " & QuoteName(DataBasePath) & ".INFORMATION_SCHEMA.TABLES  "
        SqlComand = New System.Data.SqlClient.SqlCommand(Sqlquery, SqlDBCon)
        sqlReader = SqlComand.ExecuteReader
        While sqlReader.Read = True
            length = CDbl(sqlReader(0).ToString)

        End While
        sqlReader.Close()
        Sqlquery = "select TABLE_NAME from " & QuoteName(DataBasePath) & ".INFORMATION_SCHEMA.TABLES order by TABLE_NAME "
        SqlComand = New System.Data.SqlClient.SqlCommand(Sqlquery, SqlDBCon)
        sqlReader = SqlComand.ExecuteReader
        ' ctr restarts at 1 for the second group, while length is replaced by the second count.
        ctr = 1
        While sqlReader.Read = True
            KpBackScreen1.ProgBar.Value = (ctr / length) * 100
            ctr = ctr + 1
            Application.DoEvents()
            Execquery = "delete from " & QuoteName(sqlReader(0).ToString) & ""
            C_EQ.RunSqlQueryExecute(Execquery, 1)

            Execquery = "insert INTO " & QuoteName(sqlReader(0).ToString) & " select *  FROM [ODBC;Driver=SQL Server;Server=" _
                & OdbcAttr(SqlServerName) & ";DATABASE=" & OdbcAttr(DataBasePath) & ";UID=" _
                        & OdbcAttr(SqlUserID) & ";PWD=" & OdbcAttr(SqlPassword) & ";]." & QuoteName(sqlReader(0).ToString) & ""
            C_EQ.RunSqlQueryExecute(Execquery, 1)
            Application.DoEvents()
        End While
        sqlReader.Close()
        SqlDBCon.Close()
        KpBackScreen1.ProgBar.Visible = False

        Exit Sub
ErrorHandler:
        ImportFailed = True
        ' Closing the reader and the connection here lets the next attempt reopen the shared
        ' fields cleanly.
        If sqlReader IsNot Nothing AndAlso Not sqlReader.IsClosed Then sqlReader.Close()
        If SqlDBCon IsNot Nothing Then SqlDBCon.Close()
        MsgBox(Err.Description)

    End Sub
    Private Sub cmdBrowseDataPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseDataPath.Click
        Dim fbd As New FolderBrowserDialog
        fbd.RootFolder = Environment.SpecialFolder.Desktop
        If fbd.ShowDialog(Me) = DialogResult.OK Then
            KpTextBox1.TextBox1.Text = fbd.SelectedPath
            ' Moves focus to the step that loads the companies under the chosen folder.
            cmdDown.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Locks both source sections, opens the company list and loads it with LoadAccessCompany or
    ''' LoadSqlCompany. The login section and CmdImport stay disabled until a company is selected.
    ''' </summary>
    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        KpGroup3.Enabled = False
        Label5.Enabled = False
        KpTextBox2.Enabled = False
        Label6.Enabled = False
        txtSqlServerName.Enabled = False
        Label7.Enabled = False
        txtSqlUserID.Enabled = False
        Label8.Enabled = False
        txtSqlPassword.Enabled = False


        KpGroup1.Enabled = False
        Label4.Enabled = False
        KpTextBox1.Enabled = False
        cmdBrowseDataPath.Enabled = False


        KpGroup4.Enabled = True
        ListView1.Enabled = True
        cmdSelect.Enabled = True

        KpGroup5.Enabled = False
        Label11.Enabled = False
        Label10.Enabled = False
        txtUserName.Enabled = False
        Label9.Enabled = False
        txtPassword.Enabled = False

        CmdImport.Enabled = False
        cmdQuit.Enabled = False
        cmdDown.Visible = False
        cmdUp.Visible = True

        If ImportFrom = "Access" Then
            LoadAccessCompany()
        Else
            LoadSqlCompany()
        End If

    End Sub
    ''' <summary>
    ''' Returns to the first step. It re-enables only the section for the current source and locks
    ''' the company list and login sections again.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        If ImportFrom = "Access" Then
            KpGroup1.Enabled = True
            Label4.Enabled = True
            KpTextBox1.Enabled = True
            cmdBrowseDataPath.Enabled = True

            KpGroup3.Enabled = False
            Label5.Enabled = False
            KpTextBox2.Enabled = False
            Label6.Enabled = False
            txtSqlServerName.Enabled = False
            Label7.Enabled = False
            txtSqlUserID.Enabled = False
            Label8.Enabled = False
            txtSqlPassword.Enabled = False
        Else

            KpGroup3.Enabled = True
            Label5.Enabled = True
            KpTextBox2.Enabled = True
            Label6.Enabled = True
            txtSqlServerName.Enabled = True
            Label7.Enabled = True
            txtSqlUserID.Enabled = True
            Label8.Enabled = True
            txtSqlPassword.Enabled = True
            KpGroup1.Enabled = False
            Label4.Enabled = False
            KpTextBox1.Enabled = False
            cmdBrowseDataPath.Enabled = False
        End If
        cmdDown.Visible = True
        cmdUp.Visible = False
        KpGroup4.Enabled = False
        ListView1.Enabled = False
        cmdSelect.Enabled = False

        KpGroup5.Enabled = False
        Label11.Enabled = False
        Label10.Enabled = False
        txtUserName.Enabled = False
        Label9.Enabled = False
        txtPassword.Enabled = False

        CmdImport.Enabled = False
        cmdQuit.Enabled = False

    End Sub
    ''' <summary>
    ''' Sums the byte lengths of the files directly in dInfo. With includeSubDir, it also adds each
    ''' subdirectory's total, recursing through every level. A directory with no files and no
    ''' subdirectories gives 0.
    ''' </summary>
    Private Function DirectorySize(ByVal dInfo As DirectoryInfo, ByVal includeSubDir As Boolean) As Long
        ' Enumerate all the files
        Dim totalSize As Long = dInfo.EnumerateFiles() _
            .Sum(Function([file]) [file].Length)

        ' If Including Sub directories
        If includeSubDir Then
            ' Enumerate all the sub directories
            totalSize += dInfo.EnumerateDirectories().Sum(Function(dir) DirectorySize(dir, True))
        End If

        Return totalSize
    End Function
    Private Function QuoteName(ByVal name As String) As String
        ' Wraps a name in square brackets and doubles any closing bracket inside it, so "a]b"
        ' becomes "[a]]b]".
        Return "[" & name.Replace("]", "]]") & "]"
    End Function
    ''' <summary>
    ''' Prepares one value for the bracketed ODBC connect string. Nothing becomes "". A value
    ''' containing "]" raises an error, because that character would end the bracketed part. A value
    ''' containing ";", "{" or "}" is wrapped in braces with "}" doubled, so "p;w}" becomes
    ''' "{p;w}}}".
    ''' </summary>
    Private Function OdbcAttr(ByVal value As String) As String
        If value Is Nothing Then Return ""
        If value.Contains("]") Then Throw New ArgumentException("Connection values may not contain ']'.")
        If value.IndexOfAny(New Char() {";"c, "{"c, "}"c}) >= 0 Then
            Return "{" & value.Replace("}", "}}") & "}"
        End If
        Return value
    End Function
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmdSelect_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Reads the selected item's Tag as semicolon-separated fields: the name, then the code, then a
    ''' third field that supplies the year digits. If nothing is selected or the third field is too
    ''' short, the error handler shows "No Financial Year Found.".
    ''' </summary>
    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        On Error GoTo ErrorHandler
        Dim tmparr As Object

        '''''--------------------Import From Acess----------------
        If ImportFrom = "Access" Then
            tmparr = Split(ListView1.SelectedItems.Item(0).Tag, ";")
            DataPath = KpTextBox1.TextBox1.Text
            CompCode = tmparr(1)
            CompanyName = tmparr(0)
            Dim tstr As String
            tstr = ""
            ' Takes two characters from position 7 of the third field and subtracts one. For "24"
            ' this gives 23, so the file becomes "\db2023.dds".
            tstr = "\db20" & (FormatNumber(tmparr(2).Substring(7, 2) - 1, 0)) & ".dds"
            DataBasePath = KpTextBox1.TextBox1.Text & "\" & CompCode & tstr
            C_DataBasePath = KpTextBox1.TextBox1.Text & "\" & CompCode & "\db.dds"
            If CheckSuperPassAccess() = False Then
                Exit Sub
            End If
        Else
            tmparr = Split(ListView1.SelectedItems.Item(0).Tag, ";")
            SqlServerName = txtSqlServerName.TextBox1.Text
            SqlUserID = txtSqlUserID.TextBox1.Text
            SqlPassword = txtSqlPassword.TextBox1.Text
            CompCode = tmparr(1)
            CompanyName = tmparr(0)
            Dim [cstr] As String
            [cstr] = ""
            ' Mirrors the Access naming for SQL Server. For code C and year digits "24", the
            ' catalogs are DollarC_db2023 and DollarC_db.
            [cstr] = "Dollar" & CompCode & "_db20" & (FormatNumber(tmparr(2).Substring(7, 2) - 1, 0)) & ""
            C_DataBasePath = "Dollar" & CompCode & "_db"
            DataBasePath = [cstr]
            If CheckSuperPassSQL() = False Then
                Exit Sub
            End If
        End If
        ' Reached only when the source check passed. It opens the login step and clears both
        ' validation flags, so a new user name and password must validate for this company.
        KpGroup5.Enabled = True
        Label11.Enabled = True
        Label10.Enabled = True
        txtUserName.Enabled = True
        Label9.Enabled = True
        txtPassword.Enabled = True

        CmdImport.Enabled = True
        cmdQuit.Enabled = True
        UserTrue = False
        PasswordTrue = False
        Label11.Text = "( " & CompanyName & " )"

        txtUserName.Focus()
        Exit Sub
ErrorHandler:

        YesNoClick = 0
        frmMsgOk.MsgImg.Image = My.Resources.cry
        frmMsgOk.lblTitle.Text = "Invalid !"
        frmMsgOk.lblMsg.Text = "No Financial Year Found."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        cmdSelect.Enabled = True
        cmdQuit.Enabled = True
    End Sub
    ''' <summary>
    ''' Opens the selected company's db.dds through the shared connection field. It returns True
    ''' when that file's UserControl table has at least one row.
    ''' </summary>
    Private Function CheckSuperPassAccess() As Boolean
        CheckSuperPassAccess = False
        Dim tmpDTR As OleDbDataReader
        If cnnOLEDB.State = ConnectionState.Open Then
            cnnOLEDB.Close()
        End If

        cnnOLEDB.ConnectionString = "Provider=Microsoft.Jet.OleDb.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;data source= " & DataPath & "\" & CompCode & "\db.dds"
        cnnOLEDB.Open()
        cmdOLEDB.CommandText = "SELECT Password,[Name] FROM UserControl "
        cmdOLEDB.Connection = cnnOLEDB
        tmpDTR = cmdOLEDB.ExecuteReader
        If tmpDTR.Read Then
            CheckSuperPassAccess = True
            If cnnOLEDB.State = ConnectionState.Open Then
                cnnOLEDB.Close()
            End If
        Else
            CheckSuperPassAccess = False
            If cnnOLEDB.State = ConnectionState.Open Then
                cnnOLEDB.Close()
            End If
        End If
        tmpDTR.Close()
        cnnOLEDB.Close()
    End Function
    ''' <summary>
    ''' Connects to the Dollar{CompCode}_db catalog with the typed server credentials. It returns
    ''' True when its UserControl table has at least one row.
    ''' </summary>
    Private Function CheckSuperPassSQL() As Boolean
        CheckSuperPassSQL = False
        Dim Sqlquery As String = ""
        SqlDBConString = "Data Source=" & SqlServerName & ";User ID=" _
            & SqlUserID & ";Password=" & SqlPassword & ";Initial Catalog=Dollar" & CompCode & "_db"
        Sqlquery = "SELECT Password,[Name] FROM UserControl "
        SqlDBCon = New SqlClient.SqlConnection(SqlDBConString)
        If SqlDBCon.State = ConnectionState.Open Then
            SqlDBCon.Close()
        End If

        SqlDBCon.Open()
        Try
            SqlComand = New SqlClient.SqlCommand(Sqlquery, SqlDBCon)
            sqlReader = SqlComand.ExecuteReader
            While sqlReader.Read = True
                CheckSuperPassSQL = True
            End While
        Finally
            SqlDBCon.Close()
        End Try
        sqlReader.Close()
    End Function

    Private Sub txtUserName_Text_Validate(ByVal sender As System.Object) Handles txtUserName.Text_Validate
        ' The blank check applies only while refreshTest is True; CheckUserExists is consulted
        ' either way.
        If Len(Trim(txtUserName.TextBox1.Text)) = 0 And refreshTest Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "User Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            EnterKey_NotValid = True
            txtUserName.Focus()
            Exit Sub
        End If

        ' On failure UserTrue is left as it was, so a value accepted earlier still counts.
        If Not CheckUserExists() Then
            EnterKey_NotValid = True
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Invalid User Name. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            EnterKey_NotValid = True
            txtUserName.Focus()
            Exit Sub
        Else
            UserTrue = True
        End If
    End Sub
    Private Sub txtPassword_Text_Validate(ByVal sender As System.Object) Handles txtPassword.Text_Validate

        If Len(Trim(txtPassword.TextBox1.Text)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Password is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            EnterKey_NotValid = True
            txtPassword.Focus()
            Exit Sub
        End If

        ' As with the user name, failure leaves PasswordTrue unchanged; only success sets it.
        If Not CheckPassAccess_Valid() Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Invalid User Password. Password is case-sensitive. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            EnterKey_NotValid = True
            txtPassword.Focus()
            Exit Sub
        Else
            PasswordTrue = True
        End If
    End Sub

    ''' <summary>
    ''' Runs the import only after both credentials have validated and the user confirms. It refuses
    ''' when the target company already has rows in Tran1 or master1 rows with code above 5000. It
    ''' then calls the routine for the source type and reloads the configuration objects.
    ''' </summary>
    Private Sub CmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdImport.Click
        If Not (UserTrue And PasswordTrue) Then
            txtUserName.Focus()
            Exit Sub
        End If
        YesNoClick = 0

        frmMsgYesNo.tmpYesNo = True
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Data Import ?"
        frmMsgYesNo.lblMsg.Text = "Start Data Import Process ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        ' A YesNoClick of 0 or 27 leaves everything as it was.
        If YesNoClick = 0 Or YesNoClick = 27 Then
            Exit Sub
        End If
        Label3.Visible = True
        Label3.Text = ""
        txtUserName.Enabled = False
        txtPassword.Enabled = False
        CmdImport.Enabled = False
        cmdQuit.Enabled = False
        Dim tmpRsOld As New ADODB.Recordset
        tmpRsOld.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        tmpRsOld = C_EQ.RunSqlQueryReturn("select * from Tran1", 1)
        If tmpRsOld.RecordCount > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "Transaction Already Exist In This Company." & _
            "Can't Import."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Label3.Visible = False
            Label3.Text = ""
            txtUserName.Enabled = True
            txtPassword.Enabled = True

            CmdImport.Enabled = True
            cmdQuit.Enabled = True
            Exit Sub
        End If
        tmpRsOld = C_EQ.RunSqlQueryReturn("select * from master1 where code>5000", 1)
        If tmpRsOld.RecordCount > 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Warning"
            frmMsgOk.lblMsg.Text = "Master Already Exist In This Company." & _
            "Can't Import."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Label3.Visible = False
            Label3.Text = ""
            txtUserName.Enabled = True
            txtPassword.Enabled = True

            CmdImport.Enabled = True
            cmdQuit.Enabled = True
            Exit Sub
        End If
        ' Cleared before the copy so that only a failure in this run can stop the success path.
        ImportFailed = False
        If ImportFrom = "Access" Then
            If UserTrue = True And PasswordTrue = True Then
                ImportDatatable()
            End If
        Else
            If ImportFrom <> "Access" Then
                If UserTrue = True And PasswordTrue = True Then
                    SqlToAcess()
                End If
            End If
        End If
        ' The configuration is reloaded after both successful and failed runs, because a failed
        ' run may already have replaced some tables.
        ConfAcctVij = C_Config.LoadConfigAccount()
        ConfDefaultInfoVij = C_Config.LoadConfigDefaultInfo()
        ConfGeneralVij = C_Config.LoadConfigGeneral()
        ConfGSTVij = C_Config.LoadConfigGSTInfo()
        ConfTDSTCSVij = C_Config.LoadConfigTDSTCS()
        ConfInventoryVij = C_Config.LoadConfigInventory()
        If ImportFailed Then
            Label3.Visible = False
            KpBackScreen1.ProgBar.Visible = False
            cmdQuit.Enabled = True
            Exit Sub
        End If

        frmMsgOk.MsgImg.Image = My.Resources.smile
        frmMsgOk.lblTitle.Text = "Import"
        frmMsgOk.lblMsg.Text = "Data Imported Sucessfully."
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
        Label3.Visible = False

        txtUserName.TextBox1.Text = ""
        txtPassword.TextBox1.Text = ""
        ' Resets the wizard's controls to the first step before the form closes.
        cmdUp_Click(sender, e)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Drops back from the login step without leaving the company list. It clears both validation
    ''' flags, so the credentials must be validated again.
    ''' </summary>
    Private Sub cmdChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChange.Click
        KpGroup5.Enabled = False
        Label11.Enabled = False
        Label10.Enabled = False
        txtUserName.Enabled = False
        Label9.Enabled = False
        txtPassword.Enabled = False

        CmdImport.Enabled = False
        cmdQuit.Enabled = False
        UserTrue = False
        PasswordTrue = False

    End Sub
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

End Class
