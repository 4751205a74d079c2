' Stand-in for the IBM i Access OLE DB provider (IBMDA400), which cannot be had here and which
' Mono's OLE DB does not serve: only the members that getSetupFiles calls. It hands the given SQL,
' unchanged, to PostgreSQL, which stands in for the iSeries database, through Npgsql. Compiled
' into the program only where OLE DB is missing (see src/ScaleTerminal.vbproj).
Imports Npgsql

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Connection As NpgsqlConnection

        ' Data Source is the host, the Default Collection (library) the schema searched, and the
        ' User ID and Password the database user's.
        Public Sub New(connectionString As String)
            Dim given As New Common.DbConnectionStringBuilder With {.ConnectionString = connectionString}
            Dim target As New NpgsqlConnectionStringBuilder With {
                .Host = given("Data Source"), .SearchPath = given("Default Collection"),
                .Username = given("User ID"), .Password = given("Password")}
            Connection = New NpgsqlConnection(target.ConnectionString)
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return Connection.State
            End Get
        End Property

        Public Sub Open()
            Connection.Open()
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly sql As String
        Public Property Connection As OleDbConnection

        Public Sub New(sql As String)
            Me.sql = sql
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(New NpgsqlCommand(sql, Connection.Connection).ExecuteReader())
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly reader As NpgsqlDataReader

        Friend Sub New(reader As NpgsqlDataReader)
            Me.reader = reader
        End Sub

        Public Function Read() As Boolean
            Return reader.Read()
        End Function

        Public Sub Close()
            reader.Close()
        End Sub

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return reader(name)
            End Get
        End Property
    End Class
End Namespace
