Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Public Class DataLib

#Region "Events"
    Public Event ConnectionStatusChange(ByVal status As String)
    Public Event ConnectionCompleted(ByVal success As Boolean)
    Public Event ConnectionFailure(ByVal reason As String)
#End Region

#Region "Construction"
    '  Declarations 
    ' code to get runtime path for mdb file.

    Public RunTimePath As String
    Private RunTimeConn As String = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=[#ACCESS_DB_DIR#]Northwind.mdb;user id=;password=;"

    Private Const DB_ACCESS As String = "Microsoft Access"
    Private Const DB_SQLSERVER As String = "MS SQL Server"
    Private Const ACCESS_DB_DIR As String = "[#ACCESS_DB_DIR#]"
    ''' <summary>
    ''' Any value other than DB_ACCESS selects the SqlClient classes.
    ''' </summary>
    Public DBType As String = DB_ACCESS
    Private strConn As String
    Protected DidPreviouslyConnect As Boolean = False

    Private _mainConnection As IDbConnection

    ' End Declarations
    Public ReadOnly Property ConnectionString() As String
        Get
            ' Get pathe from runtime path first by setting [#ACCESS_DB_DIR#] to current path
            If Len(RunTimePath) < 1 And InStr(RunTimeConn, ACCESS_DB_DIR) > 0 Then
                ' Directory of the executable without a trailing separator, e.g. C:\App\Sales.exe
                ' gives C:\App.
                RunTimePath = Mid(System.Windows.Forms.Application.ExecutablePath, 1, InStrRev(System.Windows.Forms.Application.ExecutablePath, IO.Path.DirectorySeparatorChar) - 1)
            End If
            ' This also applies to a path set by the caller, so C:\App becomes C:\App\ and the
            ' placeholder expands to C:\App\Northwind.mdb.
            If Right(RunTimePath, 1) <> "\" Then
                RunTimePath = RunTimePath + "\"
            End If
            ' Recomputed on every read; only RunTimePath is cached.
            Return Replace(RunTimeConn, ACCESS_DB_DIR, RunTimePath)
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        InitClass()
    End Sub

    ' init class
    Private Sub InitClass()
    End Sub

    ' Just check the connection to the database 
    Public Function CheckConnection() As Boolean
        ' After one successful open this returns True at once, without reopening or testing the
        ' connection.
        If Not DidPreviouslyConnect Then
            RaiseEvent ConnectionStatusChange("Connecting to Database server..")

            Try
                If Len(ConnectionString) < 1 Then
                    Throw New Exception("DataLib::CheckConnection --> No connection string specified!")
                End If
                ' Open a connection to the db.
                _mainConnection = Nothing
                If DBType = DB_ACCESS Then
                    _mainConnection = New OleDbConnection(ConnectionString)
                Else
                    _mainConnection = New SqlConnection(ConnectionString)
                End If
                _mainConnection.Open()

                DidPreviouslyConnect = True
                RaiseEvent ConnectionCompleted(True)
                Return True

            Catch excp As Exception
                ' Report thes failure
                RaiseEvent ConnectionFailure(excp.Message)
                ' Errors are reported through ConnectionFailure and a False result, never thrown.
                ' DidPreviouslyConnect stays False, so the next call tries again.
                Return False
            End Try
        End If
        Return True
    End Function
#End Region

#Region "GetDataTable"
    ' GetDataTable -- Returns a DataTable object consisting of resultset
    Public Function GetDataTable(ByVal strSQL As String) As DataTable
        Try
            Call CheckConnection()
            ' Open our adapter for the SQL statement passed in
            Dim myAdapter As IDataAdapter
            Dim myDataset As DataSet = New DataSet()
            If DBType = DB_ACCESS Then
                ' The adapter builds its own connection from the string rather than using
                ' _mainConnection, and Fill opens and closes that connection itself.
                myAdapter = New OleDbDataAdapter(strSQL, ConnectionString)
            Else
                myAdapter = New SqlDataAdapter(strSQL, ConnectionString)
            End If
            ' AddWithKey also loads primary key information into the table schema.
            myAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            myAdapter.Fill(myDataset)
            ' Only the first result set is returned.
            Return myDataset.Tables(0)
        Catch excp As Exception
            ' The message gets a method prefix, and the original exception stays as
            ' InnerException.
            Throw New Exception("DataLib::GetDataTable --> " & excp.Message, excp)
        Finally
        End Try
    End Function

    ' FillDataset -- Fills a Dataset for storing data.
    Public Function FillDataset(ByVal strSQL As String, ByVal callerDataset As DataSet, ByVal strDatasetName As String) As Boolean
        Try
            If Not DidPreviouslyConnect Then
                ' If we haven't connected yet, then do so.
                CheckConnection()
            End If
            ' Open our adapter for the SQL statement passed in
            Dim myAdapter As IDataAdapter
            If DBType = DB_ACCESS Then
                myAdapter = New OleDbDataAdapter(strSQL, ConnectionString)
            Else
                myAdapter = New SqlDataAdapter(strSQL, ConnectionString)
            End If
            myAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            ' The rows go into the table that the caller names.
            myAdapter.TableMappings.Add("Table", strDatasetName)
            myAdapter.Fill(callerDataset)
            Return True
        Catch excp As Exception
            Throw New Exception("DataLib::FillDataSet --> " & excp.Message, excp)
        End Try
    End Function

#End Region

#Region "Generic Functions"
    ' ExecuteSQL -- For executing non-queries (inserts, updates, or deletes).
    Public Function ExecuteSQL(ByVal strSQL As String) As Long
        Try
            If Not DidPreviouslyConnect Then
                ' If we haven't connected yet, then do so.
                CheckConnection()
            End If
            ' Execute the statement passed in as a text TSQL statement.  Return the records affected.
            Dim objCommand As IDbCommand = _mainConnection.CreateCommand
            objCommand.CommandText = strSQL
            Return (objCommand.ExecuteNonQuery)

        Catch excp As Exception
            Throw New Exception("DataLib::ExecuteSQL --> " & excp.Message, excp)
        Finally
        End Try
    End Function

    ' GetSQLCommand -- Returns an ADO command object, which can be handy.
    Public Function GetSQLCommand(ByVal strSQL As String) As IDbCommand
        Try
            If Not DidPreviouslyConnect Then
                ' If we haven't connected yet, then do so.
                CheckConnection()
            End If
            ' Create the command object for the SQL statement passed in.
            GetSQLCommand = _mainConnection.CreateCommand
            GetSQLCommand.CommandText = strSQL
        Catch excp As Exception
            Throw New Exception("DataLib::GetSQLCommand --> " & excp.Message, excp)
        End Try

    End Function

    ' GetSQLAdapter -- Returns an ADO adapter object, which can be handy.
    Public Function GetSQLAdapter(ByVal strSQL As String) As IDbDataAdapter
        Try
            If Not DidPreviouslyConnect Then
                ' If we haven't connected yet, then do so.
                CheckConnection()
            End If
            ' Create the adapter object for the SQL statement passed in.
            If DBType = DB_ACCESS Then
                ' The returned adapter is not tied to _mainConnection.
                GetSQLAdapter = New OleDbDataAdapter(strSQL, ConnectionString)
            Else
                GetSQLAdapter = New SqlDataAdapter(strSQL, ConnectionString)
            End If
        Catch excp As Exception
            Throw New Exception("DataLib::GetSQLAdapter --> " & excp.Message, excp)
        End Try
    End Function

#End Region


End Class
