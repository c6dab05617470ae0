' Stand-in, not the real thing: the Jet 4.0 OLE DB provider (System.Data.OleDb), which Mono does
' not implement. The .mdb file named by "Data Source=" is a SQLite database file; the other keys of
' the connection string are accepted as given. With Provider=SQLOLEDB the connection reaches the
' SQL Server stand-in's catalog file instead. Only the members that the project calls are here.
Imports StandIns

Namespace Global.System.Data.OleDb

    Friend Class OleDbConnection
        Inherits StandInConnection

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Protected Overrides Function DatabaseFile() As String
            If String.Equals(Setting("Provider"), "SQLOLEDB", StringComparison.OrdinalIgnoreCase) Then Return New SqlClient.SqlConnection(ConnectionString).Database
            Return LocalPath(Setting("Data Source"))
        End Function

        ''' <summary>
        ''' Tables only: one row a table or view with TABLE_NAME and TABLE_TYPE ("TABLE" for the user
        ''' tables, "VIEW", or "SYSTEM TABLE" for SQLite's own), kept to the type in restrictions(3).
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            Dim command As IDbCommand = CreateCommand()
            command.CommandText = "SELECT * FROM (SELECT NULL AS TABLE_CATALOG, NULL AS TABLE_SCHEMA, name AS TABLE_NAME, " &
                "CASE WHEN name LIKE 'sqlite\_%' ESCAPE '\' THEN 'SYSTEM TABLE' WHEN type = 'view' THEN 'VIEW' ELSE 'TABLE' END AS TABLE_TYPE " &
                "FROM sqlite_master WHERE type IN ('table', 'view')) WHERE @type IS NULL OR TABLE_TYPE = @type ORDER BY TABLE_NAME"
            Dim type As IDbDataParameter = command.CreateParameter()
            type.ParameterName = "@type"
            type.Value = If(restrictions IsNot Nothing AndAlso restrictions.Length > 3 AndAlso restrictions(3) IsNot Nothing, restrictions(3), DBNull.Value)
            command.Parameters.Add(type)
            Dim table As New DataTable("Tables")
            table.Load(command.ExecuteReader())
            Return table
        End Function
    End Class

    Friend Class OleDbDataAdapter
        Inherits StandInAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            MyBase.New(selectCommandText, New OleDbConnection(selectConnectionString))
        End Sub
    End Class

    Friend NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class
End Namespace
