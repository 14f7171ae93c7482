' Creates password-protected Jet databases through ADOX and ADO, and fills one of them with text
' rows. The company-database sub builds COMPSINFO.dds under the given folder and adds a one-column
' LiceInfo table. The insert sub then appends a row to that table, so it expects the table to
' exist already. Both subs reuse the shared Mac_KP_Comp_conn, closing it first if it is open and
' closing it again on any error.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System
Imports ADODB

Module Mac_DongleServer
    Public Mac_KP_Conn As New ADODB.Connection
    Public Mac_KP_dr As New ADODB.Recordset
    Public Mac_KP_Comp_conn As New ADODB.Connection

    Public Function Mac_CreateDongleAccessDatabase(ByVal DatabaseFullPath As String) As Boolean


        Dim cat As New ADOX.Catalog
        Dim cnnString As String

        Try
            ' Only a COMException is turned into False; any other exception reaches the caller.
            cnnString = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;Data Source=" & DatabaseFullPath
            cat.Create(cnnString)
            Return True
        Catch ex As System.Runtime.InteropServices.COMException
            Return False
        Finally
            cat = Nothing
        End Try

    End Function

    Public Sub Mac_CreateDongleCompanyDatabase(ByVal DatabaseFullPath As String)

        On Error GoTo ErrTrap
        Call CreateAccessDatabase(DatabaseFullPath & "\COMPSINFO.dds")

        ' State 1 is adStateOpen; closing first lets the shared connection take a new
        ' ConnectionString.
        If Mac_KP_Comp_conn.State = 1 Then Mac_KP_Comp_conn.Close()
        Mac_KP_Comp_conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;Data source = " & DatabaseFullPath & "\COMPSINFO.dds"
        Mac_KP_Comp_conn.Open()

        ' If CREATE TABLE raises, On Error jumps to ErrTrap and the delete is skipped.
        Mac_KP_Comp_conn.Execute("CREATE TABLE LiceInfo ([LiceInfo] TEXT)")
        Mac_KP_Comp_conn.Execute("delete from LiceInfo")

        Mac_KP_Comp_conn.Close()

        Exit Sub

ErrTrap:
        If Mac_KP_Comp_conn.State = 1 Then Mac_KP_Comp_conn.Close()
    End Sub

    Public Sub Mac_InsertDongleCompanyDatabase(ByVal DatabaseFullPath As String, ByVal FileData As String)

        On Error GoTo ErrTrap

        If Mac_KP_Comp_conn.State = 1 Then Mac_KP_Comp_conn.Close()
        Mac_KP_Comp_conn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;Data source = " & DatabaseFullPath & "\COMPSINFO.dds"
        Mac_KP_Comp_conn.Open()


        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Mac_KP_Comp_conn
        cmd.CommandText = "insert into LiceInfo values (?)"
        ' The declared size is at least 1, so an empty FileData gets length 1 while "abc" gets 3.
        cmd.Parameters.Append(cmd.CreateParameter("FileData", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(Len(FileData), 1), FileData))
        cmd.Execute()

        Mac_KP_Comp_conn.Close()

        Exit Sub

ErrTrap:
        If Mac_KP_Comp_conn.State = 1 Then Mac_KP_Comp_conn.Close()
    End Sub

End Module
