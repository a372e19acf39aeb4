' Stand-in for System.Data.OleDb, which Mono does not implement: only the members that StartF calls.
' The SQL Server behind OleDb can't be had here either, so the work is handed on to Npgsql against
' a PostgreSQL server that stands in for it (stubs/servers.sh starts it).
Imports Npgsql

Namespace System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Connection As NpgsqlConnection

        ' Data Source (host,port), Initial Catalog, User ID and Password are taken from an OleDb connection string.
        Public Sub New(ByVal connectionString As String)
            Dim given As New Global.System.Data.Common.DbConnectionStringBuilder With {.ConnectionString = connectionString}
            Dim source() As String = CStr(given("Data Source")).Split(","c)
            Dim builder As New NpgsqlConnectionStringBuilder With {
                .Host = source(0), .Database = CStr(given("Initial Catalog")),
                .Username = CStr(given("User ID")), .Password = CStr(given("Password"))}
            If source.Length > 1 Then builder.Port = CInt(source(1))
            Connection = New NpgsqlConnection(builder.ConnectionString)
        End Sub

        Public Sub Open()
            Connection.Open()
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly command As NpgsqlCommand
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        ' The SQL is sent as it is, but for OleDb's ? placeholders, which become PostgreSQL's $1, $2, ... in order.
        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Dim pieces() As String = sql.Split("?"c)
            Dim text As String = pieces(0)
            For i As Integer = 1 To pieces.Length - 1
                text &= "$" & i & pieces(i)
            Next
            command = New NpgsqlCommand(text, connection.Connection)
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            For Each value As Object In Parameters.Values
                command.Parameters.Add(New NpgsqlParameter With {.Value = value})
            Next
            Return New OleDbDataReader(command.ExecuteReader())
        End Function
    End Class

    ' OleDb binds parameters by position, so their names are not kept.
    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Values.Add(value)
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly reader As NpgsqlDataReader

        Friend Sub New(ByVal reader As NpgsqlDataReader)
            Me.reader = reader
        End Sub

        Public Function Read() As Boolean
            Return reader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return reader(name)
            End Get
        End Property

        Public Sub Close()
            reader.Close()
        End Sub
    End Class

End Namespace
