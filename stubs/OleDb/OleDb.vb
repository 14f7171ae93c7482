' Stand-in for System.Data.OleDb with the Jet provider, over SQLite: the classes CybeVia calls, compiled into it so
' that they take the place of System.Data's. Files, connection strings and SQL go through ADODB.JetSql.
Option Strict On
Imports System.Collections.Generic
Imports System.Data
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable
        Friend Db As SqliteConnection
        Public Property ConnectionString As String = ""

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(Db Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Public Sub Open()
            If Db IsNot Nothing Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            Db = ADODB.JetSql.Connect(ConnectionString)
        End Sub

        Public Sub Close()
            If Db Is Nothing Then Return
            Db.Dispose()
            Db = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ' The "TABLES" collection: user tables, restricted by TABLE_TYPE (the fourth restriction) when given.
        Public Function GetSchema(collectionName As String, restrictionValues As String()) As DataTable
            ' Only the TABLES collection is served here. The real OleDbConnection also answers
            ' MetaDataCollections, Columns, Indexes and its other schema collections.
            If Not String.Equals(collectionName, "TABLES", StringComparison.OrdinalIgnoreCase) Then Throw New ArgumentException("The requested collection (" & collectionName & ") is not defined.")
            If Db Is Nothing Then Throw New InvalidOperationException("Invalid operation. The connection is closed.")
            ' The table has four columns, fewer than the real Jet TABLES collection, which also
            ' carries columns such as DESCRIPTION and DATE_CREATED.
            Dim t As New DataTable("TABLES")
            For Each c In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                t.Columns.Add(c, GetType(String))
            Next
            Using cmd = Db.CreateCommand()
                cmd.CommandText = "SELECT name, CASE type WHEN 'view' THEN 'VIEW' ELSE 'TABLE' END FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite\_%' ESCAPE '\' ORDER BY name"
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        Dim type = r.GetString(1)
                        ' Only the fourth restriction, TABLE_TYPE, is applied. The catalog, schema
                        ' and table-name restrictions that the real provider honours are ignored
                        ' here.
                        If restrictionValues Is Nothing OrElse restrictionValues.Length < 4 OrElse restrictionValues(3) Is Nothing OrElse restrictionValues(3) = type Then
                            t.Rows.Add(Nothing, Nothing, r.GetString(0), type)
                        End If
                    End While
                End Using
            End Using
            Return t
        End Function
    End Class

    Public Class OleDbParameter
        Public Property Value As Object
        Friend ReadOnly Type As OleDbType?

        Friend Sub New(type As OleDbType?, value As Object)
            Me.Type = type
            Me.Value = value
        End Sub

        ' The value converted to the parameter's type, as the provider binds it.
        Friend Function Bound() As Object
            If Value Is Nothing OrElse TypeOf Value Is DBNull OrElse Not Type.HasValue Then Return Value
            Select Case Type.Value
                Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp : Return Convert.ToDateTime(Value)
                Case OleDbType.Double : Return Convert.ToDouble(Value)
                Case OleDbType.Integer : Return Convert.ToInt32(Value)
                Case OleDbType.Boolean : Return Convert.ToBoolean(Value)
                Case OleDbType.VarWChar, OleDbType.WChar, OleDbType.VarChar, OleDbType.LongVarWChar : Return Convert.ToString(Value)
                Case Else : Return Value
            End Select
        End Function
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Items As New List(Of OleDbParameter)

        ''' <summary>
        ''' The parameter name is dropped. The real class keeps it in ParameterName, though OleDb
        ''' binds parameters by position in either case.
        ''' </summary>
        Public Function Add(parameterName As String, oleDbType As OleDbType) As OleDbParameter
            Dim p As New OleDbParameter(oleDbType, Nothing)
            Items.Add(p)
            Return p
        End Function

        Public Function AddWithValue(parameterName As String, value As Object) As OleDbParameter
            ' No OleDbType is inferred from the value, unlike the real AddWithValue, so Bound
            ' hands the value on unconverted.
            Dim p As New OleDbParameter(Nothing, value)
            Items.Add(p)
            Return p
        End Function

        Public Sub Clear()
            Items.Clear()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Friend Function Prepare() As SqliteCommand
            If Connection Is Nothing OrElse Connection.Db Is Nothing Then Throw New InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is closed.")
            Return ADODB.JetSql.Prepare(Connection.Db, CommandText, Parameters.Items.ConvertAll(Function(p) p.Bound()))
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd = Prepare()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Dim cmd = Prepare()
            Return New OleDbDataReader(cmd, cmd.ExecuteReader())
        End Function

        ' Nothing to free: each execution makes and frees its own SQLite statement, or hands it to its reader.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly cmd As SqliteCommand
        Private ReadOnly r As SqliteDataReader

        Friend Sub New(cmd As SqliteCommand, r As SqliteDataReader)
            Me.cmd = cmd
            Me.r = r
        End Sub

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return ADODB.JetSql.Value(r, r.GetOrdinal(name))
            End Get
        End Property

        Default Public ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return ADODB.JetSql.Value(r, ordinal)
            End Get
        End Property

        Public ReadOnly Property HasRows As Boolean
            Get
                Return r.HasRows
            End Get
        End Property

        Public Function Read() As Boolean
            Return r.Read()
        End Function

        Public Sub Close()
            ' A reader whose connection was closed first went with it.
            If cmd.Connection IsNot Nothing AndAlso cmd.Connection.State = ConnectionState.Open Then r.Close()
            cmd.Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly selectCommand As OleDbCommand
        Public Property AcceptChangesDuringFill As Boolean = True

        Public Sub New(selectCommand As OleDbCommand)
            Me.selectCommand = selectCommand
        End Sub

        ' Adds the query's rows to the table (columns by name, added when missing); opens and closes a closed connection.
        Public Function Fill(dataTable As DataTable) As Integer
            Dim conn = selectCommand.Connection
            Dim opened = conn.State = ConnectionState.Closed
            If opened Then conn.Open()
            Dim n = 0
            Try
                Using cmd = selectCommand.Prepare(), r = cmd.ExecuteReader()
                    For i = 0 To r.FieldCount - 1
                        If Not dataTable.Columns.Contains(r.GetName(i)) Then
                            dataTable.Columns.Add(r.GetName(i), If(ADODB.JetSql.ClrType(r.GetDataTypeName(i)), GetType(Object)))
                        End If
                    Next
                    While r.Read()
                        Dim row = dataTable.NewRow()
                        For i = 0 To r.FieldCount - 1
                            row(r.GetName(i)) = ADODB.JetSql.Value(r, i)
                        Next
                        dataTable.Rows.Add(row)
                        If AcceptChangesDuringFill Then row.AcceptChanges()
                        n += 1
                    End While
                End Using
            Finally
                If opened Then conn.Close()
            End Try
            Return n
        End Function
    End Class

End Namespace
