' Stand-in, not the real thing: the common part of the two database stand-ins in this folder, for
' the Jet 4.0 OLE DB provider (JetOleDb.vb) and for SQL Server (SqlServer.vb), which cannot be had
' on this machine. Each connection opens a SQLite database file through Mono.Data.Sqlite, and its
' commands run the project's Jet or T-SQL text there after a few rewrites.
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.StandIns

    Friend MustInherit Class StandInConnection
        Implements IDbConnection

        Friend Inner As SqliteConnection

        Public Property ConnectionString As String Implements IDbConnection.ConnectionString

        ''' <summary>The SQLite file that Open opens, or Nothing for an empty database in memory.</summary>
        Protected MustOverride Function DatabaseFile() As String

        ''' <summary>A result that the stand-in makes itself instead of SQLite, or Nothing.</summary>
        Friend Overridable Function SpecialResult(ByVal sql As String) As DataTable
            Return Nothing
        End Function

        Protected Overridable Sub Prepare()
        End Sub

        Protected Function Setting(ByVal key As String) As String
            Dim builder As New Common.DbConnectionStringBuilder()
            builder.ConnectionString = ConnectionString
            Dim value As Object = Nothing
            If builder.TryGetValue(key, value) Then Return CStr(value).Trim()
            Return ""
        End Function

        ''' <summary>A path as the project writes it, with \ or /, on this machine.</summary>
        Protected Shared Function LocalPath(ByVal path As String) As String
            Return path.Replace("\"c, IO.Path.DirectorySeparatorChar).Replace("/"c, IO.Path.DirectorySeparatorChar)
        End Function

        Public Sub Open() Implements IDbConnection.Open
            Dim file As String = DatabaseFile()
            ' SQLite would create a missing file; the real servers refuse to open it.
            If file IsNot Nothing AndAlso Not IO.File.Exists(file) Then
                Throw New FileNotFoundException("Could not find file '" & file & "'.", file)
            End If
            Inner = New SqliteConnection("Data Source=" & If(file, ":memory:"))
            Inner.Open()
            Prepare()
        End Sub

        Public Sub Close() Implements IDbConnection.Close
            If Inner IsNot Nothing Then Inner.Close()
        End Sub

        Public Function CreateCommand() As IDbCommand Implements IDbConnection.CreateCommand
            Return New StandInCommand(Me)
        End Function

        Public ReadOnly Property State As ConnectionState Implements IDbConnection.State
            Get
                If Inner Is Nothing Then Return ConnectionState.Closed
                Return Inner.State
            End Get
        End Property

        Public ReadOnly Property ConnectionTimeout As Integer Implements IDbConnection.ConnectionTimeout
            Get
                Return 15
            End Get
        End Property

        Public ReadOnly Property Database As String Implements IDbConnection.Database
            Get
                Return DatabaseFile()
            End Get
        End Property

        Public Function BeginTransaction() As IDbTransaction Implements IDbConnection.BeginTransaction
            Return Inner.BeginTransaction()
        End Function

        Public Function BeginTransaction(ByVal il As IsolationLevel) As IDbTransaction Implements IDbConnection.BeginTransaction
            Return Inner.BeginTransaction(il)
        End Function

        Public Sub ChangeDatabase(ByVal databaseName As String) Implements IDbConnection.ChangeDatabase
            Throw New NotSupportedException()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>
        ''' Rewrites what Jet and SQL Server take and SQLite does not: SELECT TOP n, Now() and
        ''' GetDate(), @@IDENTITY (the key that the connection's last insert got), and dates written
        ''' as text in the month/day/year order that Jet reads, which are stored in the ISO form that
        ''' SQLite reads back as dates.
        ''' </summary>
        Friend Shared Function Translate(ByVal sql As String) As String
            Dim top As Match = Regex.Match(sql, "^\s*SELECT\s+TOP\s+(\d+)\s+", RegexOptions.IgnoreCase)
            If top.Success Then sql = "SELECT " & sql.Substring(top.Length) & " LIMIT " & top.Groups(1).Value
            sql = Regex.Replace(sql, "\b(Now|GetDate)\(\)", "datetime('now','localtime')", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "@@IDENTITY\b", "last_insert_rowid()", RegexOptions.IgnoreCase)
            Return Regex.Replace(sql, "'(\d{1,2}/\d{1,2}/\d{4}(?: \d{1,2}:\d{2}:\d{2}(?: [AP]M)?)?)'",
                Function(d) "'" & Date.Parse(d.Groups(1).Value, CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss") & "'")
        End Function
    End Class

    Friend Class StandInCommand
        Implements IDbCommand

        Private ReadOnly _inner As New SqliteCommand()
        Private _connection As StandInConnection

        Public Sub New(ByVal connection As StandInConnection)
            _connection = connection
        End Sub

        Public Property CommandText As String Implements IDbCommand.CommandText
        Public Property CommandTimeout As Integer Implements IDbCommand.CommandTimeout
        Public Property CommandType As CommandType Implements IDbCommand.CommandType
        Public Property Transaction As IDbTransaction Implements IDbCommand.Transaction
        Public Property UpdatedRowSource As UpdateRowSource Implements IDbCommand.UpdatedRowSource

        Public Property Connection As IDbConnection Implements IDbCommand.Connection
            Get
                Return _connection
            End Get
            Set(ByVal value As IDbConnection)
                _connection = DirectCast(value, StandInConnection)
            End Set
        End Property

        Public ReadOnly Property Parameters As IDataParameterCollection Implements IDbCommand.Parameters
            Get
                Return _inner.Parameters
            End Get
        End Property

        Public Function CreateParameter() As IDbDataParameter Implements IDbCommand.CreateParameter
            Return _inner.CreateParameter()
        End Function

        Private Function Bound() As SqliteCommand
            If _connection.State <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is not open.")
            _inner.Connection = _connection.Inner
            _inner.CommandText = StandInConnection.Translate(CommandText)
            Return _inner
        End Function

        Public Function ExecuteNonQuery() As Integer Implements IDbCommand.ExecuteNonQuery
            Return Bound().ExecuteNonQuery()
        End Function

        Public Function ExecuteReader() As IDataReader Implements IDbCommand.ExecuteReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Function ExecuteReader(ByVal behavior As CommandBehavior) As IDataReader Implements IDbCommand.ExecuteReader
            Dim special As DataTable = _connection.SpecialResult(CommandText)
            If special IsNot Nothing Then Return special.CreateDataReader()
            Return Bound().ExecuteReader(behavior)
        End Function

        Public Function ExecuteScalar() As Object Implements IDbCommand.ExecuteScalar
            Return Bound().ExecuteScalar()
        End Function

        Public Sub Prepare() Implements IDbCommand.Prepare
        End Sub

        Public Sub Cancel() Implements IDbCommand.Cancel
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _inner.Dispose()
        End Sub
    End Class

    ''' <summary>The adapter of both stand-ins: Fill opens its own connection for the command.</summary>
    Friend Class StandInAdapter
        Inherits Common.DbDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal connection As StandInConnection)
            Dim command As IDbCommand = connection.CreateCommand()
            command.CommandText = selectCommandText
            DirectCast(Me, IDbDataAdapter).SelectCommand = command
        End Sub
    End Class
End Namespace
