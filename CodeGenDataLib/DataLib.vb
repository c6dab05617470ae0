Option Strict On
Imports System
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.SqlDbType



Public Class DataLib
#Region "Event Class"


	' Firstly, define the event itself - use the ConnectionFailure event
	' as the basis.
	' This delegate defines the signature the subscribing code must
	' use to "hook up" its method to the call inside the class.
	' It's named "ConnectionFailureEventHandler" (by convention), and
	' this name is used below in the "Public Event" declaration.
	Public Delegate Sub ConnectionFailureEventHandler(ByVal reason As String)
	Public Delegate Sub ConnectionStatusChangeEventHandler(ByVal status As String)
	Public Delegate Sub ConnectionCompletedEventHandler(ByVal success As Boolean)

	'The next step is to define the actual event this class can "raise", or
	'"fire". The consuming application/control "subscribes" to the event by including a
	'"handler" (a method coded to react when the event is raised). The signature
	'(i.e. the number and type of arguments in the routine's parameter list) must exactly
	'match the "delegate" above that defines the event.
	Public Event ConnectionFailure As ConnectionFailureEventHandler
	Public Event ConnectionStatusChange As ConnectionStatusChangeEventHandler
	Public Event ConnectionCompleted As ConnectionCompletedEventHandler
#End Region

    ''' <summary>
    ''' DBType is compared to these strings exactly, and any other value, including Nothing, takes
    ''' the SQL Server path.
    ''' </summary>
    Private Const DB_ACCESS As String = "Microsoft Access"
    Private Const DB_SQLSERVER As String = "MS SQL Server"
	
	Public DBType As String
	Public Servername As String
	Public Filename As String
	Public Catalog As String
	Public UID As String
	Public Password As String
	Public IntegratedSecurity As Boolean
	Protected DidPreviouslyConnect As Boolean = False

    Private _mainConnection As IDbConnection

    Public ReadOnly Property ConnectionString() As String
        Get
            Dim sSecurityString As String
            If IntegratedSecurity Then
                sSecurityString = ";Integrated Security=yes"
            Else
                sSecurityString = ";user id=" + UID + ";password=" + Password + ";"
            End If
            ' With Servername "S", Catalog "C" and integrated security, the SQL Server branch
            ' gives "server=S;initial catalog=C;Integrated Security=yes".
            If DBType = DB_ACCESS Then
                ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Filename & sSecurityString
            Else
                ConnectionString = "server=" & Servername & ";initial catalog=" & Catalog & sSecurityString
            End If
        End Get
    End Property


	Public Sub New()
		InitClass()

	End Sub

	Private Sub InitClass()

	End Sub

    Public Function CheckConnection() As Boolean

        ' Once a connection has opened, this returns True without testing it again, so a dropped
        ' connection is not noticed here.
        If Not DidPreviouslyConnect Then
		    RaiseEvent ConnectionStatusChange("Connecting to Database server..")
            Try
                If Len(ConnectionString) < 1 Then
                    Throw New Exception("classDataLib::CheckConnection --> No connection string specified!")
                End If

                _mainConnection = Nothing
                If DBType = DB_ACCESS Then
                    _mainConnection = New OleDbConnection(ConnectionString)
                Else
                    _mainConnection = New SqlClient.SqlConnection(ConnectionString)
                End If

                _mainConnection.Open()
                ' This is set only after Open succeeds, so a failed attempt is retried on the next
                ' call.
                DidPreviouslyConnect = True
                RaiseEvent ConnectionCompleted(True)
                Return True

            Catch ex As Exception
                ' Failures are reported through the event and the return value, not thrown, so
                ' callers must check one of them.
                RaiseEvent ConnectionFailure(ex.Message)
                Return False
            End Try
        Else
            Return True
        End If
    End Function

    Public Function GetDataTable(ByVal strSQL As String) As DataTable
		Dim dt As DataTable
		
    Try
		If Not Me.DidPreviouslyConnect Then Me.CheckConnection()

        Dim dba As IDataAdapter
        Dim ds As New DataSet()

        If DBType = DB_ACCESS Then
            dba = New OleDbDataAdapter(strSQL, Me.ConnectionString)
        Else
            dba = New SqlClient.SqlDataAdapter(strSQL, Me.ConnectionString)
        End If

        ' AddWithKey also loads primary key information, so the filled tables carry keys.
        dba.MissingSchemaAction = MissingSchemaAction.AddWithKey
        dba.Fill(ds)

        ' Only the first result set is returned, even if the query yields several.
        dt = ds.Tables(0)
    Catch ex As Exception
        Throw New Exception("classDataLib::GetDataTable --> " & ex.Message & vbNewLine & " -->" & strSQL, ex)
    Finally
    End Try
    Return dt

End Function

Public Function FillDataset(ByVal strSQL As String, ByVal callerDataset As DataSet, ByVal strDatasetName As String) As Boolean

    Try
		If Not Me.DidPreviouslyConnect Then Me.CheckConnection()

        Dim dba As IDataAdapter

        If DBType = DB_ACCESS Then
            dba = New OleDbDataAdapter(strSQL, Me.ConnectionString)
        Else
            dba = New SqlClient.SqlDataAdapter(strSQL, Me.ConnectionString)
        End If

        dba.MissingSchemaAction = MissingSchemaAction.AddWithKey
        ' The rows go into the table that the caller names.
        dba.TableMappings.Add("Table", strDatasetName)

        ' The adapter opens and closes its own connection from ConnectionString, not the shared
        ' one.
        dba.Fill(callerDataset)

        Return True

    Catch ex As Exception
        ' Any error yields False and its message is discarded.
        Return False
    End Try
End Function

Public Function ExecuteSQL(ByVal strSQL As String) As Long

    Try
		If Not Me.DidPreviouslyConnect Then Me.CheckConnection()

        ' This runs on the shared connection that CheckConnection left open.
        Dim cmd As IDbCommand = _mainConnection.CreateCommand()
        cmd.CommandText = strSQL
        Return cmd.ExecuteNonQuery()
		
	Catch ex As Exception
		Throw New Exception("classDataLib::ExecuteSQL --> " & ex.Message, ex)
    Finally
        ' Don't close the main connection.
    End Try

End Function
	

Public Function GetSQLCommand(ByVal strSQL As String) As IDbCommand
    Try
		If Not DidPreviouslyConnect Then CheckConnection()

        GetSQLCommand = _mainConnection.CreateCommand()
        GetSQLCommand.CommandText = strSQL
		
	Catch ex As Exception
		Throw New Exception("classDataLib::GetSQLCommand --> " & ex.Message, ex)
	End Try
End Function
	
Public Function GetSQLAdapter(ByVal strSQL As String) As IDbDataAdapter

    Try
        If Not DidPreviouslyConnect Then CheckConnection()

        If DBType = DB_ACCESS Then
            GetSQLAdapter = New OleDbDataAdapter(strSQL, ConnectionString)
        Else
            GetSQLAdapter = New SqlClient.SqlDataAdapter(strSQL, ConnectionString)
        End If

    Catch ex As Exception
        Throw New Exception("classDataLib::GetSQLAdapter --> " & ex.Message, ex)
    End Try
End Function

Public Function GetDatabaseTables() As DataTable

    Try
        Dim conn As OleDbConnection
        Dim dt As DataTable

        ' SQL Server is reached through its OLE DB provider, which the connection string names.
        If DBType = DB_ACCESS Then
            conn = New OleDbConnection(Me.ConnectionString)
        Else
            conn = New OleDbConnection("Provider=SQLOLEDB;" & Me.ConnectionString)
        End If
        conn.Open()

        ' The restrictions are catalog, schema, table name and type, and "TABLE" leaves out views
        ' and system tables.
        dt = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

        conn.Close()
        GetDatabaseTables = dt
    Catch ex As Exception
        Throw New Exception("classDataLib::GetDatabaseTables--> " & ex.Message, ex)
    End Try

End Function
	
End Class
