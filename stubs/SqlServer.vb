' Stand-in, not the real thing: SQL Server (System.Data.SqlClient), which cannot run on this
' machine. The name after "server=" is a folder (a relative name is taken from the program's own
' folder) and each catalog in it is a SQLite database file <catalog>.mdf. User id, password and
' Integrated Security are accepted as given. Only the members that the project calls are here.
Imports System.IO
Imports StandIns

Namespace Global.System.Data.SqlClient

    Friend Class SqlConnection
        Inherits StandInConnection

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Private Function ServerFolder() As String
            Dim server As String = Setting("server")
            Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, LocalPath(server))
            If server = "" OrElse Not Directory.Exists(folder) Then
                Throw New DirectoryNotFoundException("SQL Server '" & server & "' does not exist (no folder " & folder & ").")
            End If
            Return folder
        End Function

        ''' <summary>The catalog's file, which Open requires; without a catalog, an empty database in memory.</summary>
        Protected Overrides Function DatabaseFile() As String
            Dim folder As String = ServerFolder()
            Dim catalog As String = Setting("initial catalog")
            If catalog = "" Then Return Nothing
            Return Path.Combine(folder, catalog & ".mdf")
        End Function

        ''' <summary>SQL Server's own table of objects, with type 'u' for the user tables.</summary>
        Protected Overrides Sub Prepare()
            Using command As IDbCommand = Inner.CreateCommand()
                command.CommandText = "CREATE TEMP VIEW sysobjects AS SELECT name, 'u' AS type FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite\_%' ESCAPE '\'"
                command.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>EXEC sp_databases: one row a catalog file in the server folder.</summary>
        Friend Overrides Function SpecialResult(ByVal sql As String) As DataTable
            If Not Text.RegularExpressions.Regex.IsMatch(sql, "^\s*EXEC(UTE)?\s+sp_databases\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Return Nothing
            Dim table As New DataTable()
            table.Columns.Add("DATABASE_NAME", GetType(String))
            table.Columns.Add("DATABASE_SIZE", GetType(Integer))
            table.Columns.Add("REMARKS", GetType(String))
            For Each file As String In Directory.GetFiles(ServerFolder(), "*.mdf")
                table.Rows.Add(Path.GetFileNameWithoutExtension(file), CInt(New FileInfo(file).Length \ 1024), DBNull.Value)
            Next
            Return table
        End Function
    End Class

    Friend Class SqlDataAdapter
        Inherits StandInAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            MyBase.New(selectCommandText, New SqlConnection(selectConnectionString))
        End Sub
    End Class
End Namespace
