Imports System.IO

''' <summary>
''' Each test builds its DataLib on a new temporary copy of the sample through NewDataLib or
''' CopyFolder. Dispose then deletes those folders, so rows one test writes are not seen by the
''' next.
''' </summary>
Public Class DataLibTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        ' RemoveCopies deletes every folder that CopyFolder made during the test, including the
        ' one the test's DataLib still points at.
        RemoveCopies()
    End Sub

    <Theory>
    <InlineData("Microsoft Access")>
    <InlineData("MS SQL Server")>
    Public Sub CheckConnectionRaisesStatusAndCompleted(ByVal dbType As String)
        Dim db As CodeGenDataLib.DataLib = NewDataLib(dbType)
        Dim events As New List(Of String)
        ' The handlers append to the list in the order the events are raised. The failure handler
        ' is attached too, so any failure event would show up and break the equality check below.
        AddHandler db.ConnectionStatusChange, Sub(s) events.Add("status")
        AddHandler db.ConnectionCompleted, Sub(ok) events.Add("completed " & ok)
        AddHandler db.ConnectionFailure, Sub(r) events.Add("failure " & r)
        Assert.True(db.CheckConnection())
        ' The expected array fixes both order and count: exactly one status change, then a
        ' completion with True, and no failure.
        Assert.Equal({"status", "completed True"}, events)
    End Sub

    <Fact>
    Public Sub CheckConnectionFailsOnMissingFileWithoutCreatingIt()
        Dim db As New CodeGenDataLib.DataLib()
        db.DBType = "Microsoft Access"
        ' CopyFolder has just created this folder and copied only the two sample files into it, so
        ' this file cannot exist beforehand.
        db.Filename = Path.Combine(CopyFolder(), "missing.mdb")
        Dim reason As String = Nothing
        AddHandler db.ConnectionFailure, Sub(r) reason = r
        Assert.False(db.CheckConnection())
        Assert.Contains(db.Filename, reason)
        ' Checks that a failed Access connection does not create the missing file as a side
        ' effect.
        Assert.False(File.Exists(db.Filename))
    End Sub

    ''' <summary>
    ''' Three cases: an empty server name is reported as a quoted empty name, an unknown server is
    ''' named, and in the third case the server is left as set while the catalog is absent, so the
    ''' catalog is named.
    ''' </summary>
    <Theory>
    <InlineData("", "Northwind", "SQL Server ''")>
    <InlineData("no-such-server", "Northwind", "no-such-server")>
    <InlineData(Nothing, "Pubs", "Pubs")>
    Public Sub SqlServerMissingServerOrCatalogIsNamed(ByVal server As String, ByVal catalog As String, ByVal named As String)
        Dim db As CodeGenDataLib.DataLib = NewDataLib("MS SQL Server")
        ' When server is Nothing, Servername stays the copy folder from NewDataLib. That folder
        ' holds only Northwind.mdf, so only the catalog "Pubs" is wrong.
        If server IsNot Nothing Then db.Servername = server
        db.Catalog = catalog
        Dim reason As String = Nothing
        AddHandler db.ConnectionFailure, Sub(r) reason = r
        Assert.False(db.CheckConnection())
        Assert.Contains(named, reason)
        ' GetDataTable with the same bad settings must throw, and its message must name the same
        ' server or catalog that the failure event named.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() db.GetDataTable("SELECT * FROM Shippers"))
        Assert.Contains(named, ex.Message)
    End Sub

    <Theory>
    <InlineData("Microsoft Access")>
    <InlineData("MS SQL Server")>
    Public Sub GetDataTableGivesJetTypesAndKeys(ByVal dbType As String)
        Dim db As CodeGenDataLib.DataLib = NewDataLib(dbType)
        ' Both database types must give the same column types, keys and values, so the SQL Server
        ' path has to report the same shapes as the Jet path.
        Dim products As DataTable = db.GetDataTable("SELECT * FROM [Products] ORDER BY ProductID")
        Assert.Equal(5, products.Rows.Count)
        Assert.Equal("ProductID", products.PrimaryKey.Single().ColumnName)
        Assert.True(products.Columns("ProductID").AutoIncrement)
        Assert.Equal(GetType(String), products.Columns("ProductName").DataType)
        Assert.Equal(GetType(Decimal), products.Columns("UnitPrice").DataType)
        Assert.Equal(GetType(Boolean), products.Columns("Discontinued").DataType)
        ' Rows(1) is the second product by ProductID. It must come back as the Boolean True, not
        ' as a number.
        Assert.Equal(True, products.Rows(1)("Discontinued"))
        Dim orders As DataTable = db.GetDataTable("SELECT * FROM [Orders] ORDER BY OrderID")
        ' This equality with a date literal needs OrderDate to come back as a Date with no time
        ' part.
        Assert.Equal(#7/4/1996#, orders.Rows(0)("OrderDate"))
        Assert.Equal(GetType(Byte()), db.GetDataTable("SELECT * FROM [Categories]").Columns("Picture").DataType)
        ' A composite key: PrimaryKey must list OrderID before ProductID.
        Assert.Equal({"OrderID", "ProductID"}, db.GetDataTable("SELECT * FROM [Order Details]").PrimaryKey.Select(Function(c) c.ColumnName))
    End Sub

    <Theory>
    <InlineData("Microsoft Access", "Now()")>
    <InlineData("MS SQL Server", "GetDate()")>
    Public Sub TopAndCurrentDateRun(ByVal dbType As String, ByVal now As String)
        Dim db As CodeGenDataLib.DataLib = NewDataLib(dbType)
        ' TOP 2 with a descending order takes the two highest ShipperIDs. The date function is the
        ' only part of the SQL that differs between the two types.
        Dim dt As DataTable = db.GetDataTable("SELECT TOP 2 *, " & now & " AS snapshot_time FROM [Shippers] ORDER BY ShipperID DESC")
        ' CLng evens out whichever integer type each provider returns, so the comparison is with
        ' Longs: the sample's three shippers give 3, then 2.
        Assert.Equal({3L, 2L}, dt.Rows.Cast(Of DataRow).Select(Function(r) CLng(r("ShipperID"))))
        ' Only the date part is compared, because the time of day of the query is not known in
        ' advance.
        Assert.Equal(Date.Today, CDate(dt.Rows(0)("snapshot_time")).Date)
    End Sub

    <Theory>
    <InlineData("Microsoft Access")>
    <InlineData("MS SQL Server")>
    Public Sub ExecuteSQLInsertIsReadBackWithItsDates(ByVal dbType As String)
        Dim db As CodeGenDataLib.DataLib = NewDataLib(dbType)
        ' ExecuteSQL returns the affected row count as a Long, and INSERT ... SELECT adds one row.
        ' The dates go in as month/day/year strings, the second one with a time.
        Assert.Equal(1L, db.ExecuteSQL("INSERT INTO [Orders] (CustomerID, OrderDate, RequiredDate) SELECT 'ALFKI', '7/4/1996', '08/01/1996 13:30:00'"))
        ' The new row is read back by the identity 10251, the next number after the sample's last
        ' order.
        Dim row As DataRow = db.GetDataTable("SELECT * FROM [Orders] WHERE OrderID = 10251").Rows(0)
        Assert.Equal("ALFKI", row("CustomerID"))
        Assert.Equal(#7/4/1996#, row("OrderDate"))
        ' The time of day must survive the insert: the 13:30:00 in the string reads back as 1:30
        ' PM.
        Assert.Equal(#8/1/1996 1:30:00 PM#, row("RequiredDate"))
    End Sub

    <Theory>
    <InlineData("Microsoft Access")>
    <InlineData("MS SQL Server")>
    Public Sub FillDatasetAndGetSQLAdapterFill(ByVal dbType As String)
        Dim db As CodeGenDataLib.DataLib = NewDataLib(dbType)
        Dim ds As New DataSet()
        ' FillDataset returns True on success and stores the table in the DataSet under the name
        ' it is given.
        Assert.True(db.FillDataset("SELECT * FROM [Customers]", ds, "Customers"))
        Assert.Equal(4, ds.Tables("Customers").Rows.Count)
        ' The fill must also set PrimaryKey, not only load the rows.
        Assert.Equal("CustomerID", ds.Tables("Customers").PrimaryKey.Single().ColumnName)
        ' GetSQLAdapter returns the adapter without filling it. Filled with no table name, the
        ' rows land in Tables(0).
        Dim adapter As IDbDataAdapter = db.GetSQLAdapter("SELECT * FROM [Suppliers]")
        Dim ds2 As New DataSet()
        adapter.Fill(ds2)
        Assert.Equal(3, ds2.Tables(0).Rows.Count)
        ' An unknown table makes FillDataset return False instead of throwing.
        Assert.False(db.FillDataset("SELECT * FROM [NoSuchTable]", New DataSet(), "x"))
    End Sub

    <Theory>
    <InlineData("Microsoft Access")>
    <InlineData("MS SQL Server")>
    Public Sub GetSQLCommandRunsItOnce(ByVal dbType As String)
        Dim db As CodeGenDataLib.DataLib = NewDataLib(dbType)
        ' GetSQLCommand builds the command without running it, and the CommandText is kept exactly
        ' as given.
        Dim cmd As IDbCommand = db.GetSQLCommand("DELETE FROM [Order Details] WHERE OrderID = 10248")
        Assert.Equal("DELETE FROM [Order Details] WHERE OrderID = 10248", cmd.CommandText)
        ' The count taken before ExecuteNonQuery shows that building the command deleted nothing.
        Assert.Equal(5, db.GetDataTable("SELECT * FROM [Order Details]").Rows.Count)
        ' Order 10248 has two lines, so ExecuteNonQuery reports 2 and the five lines drop to 3.
        Assert.Equal(2, cmd.ExecuteNonQuery())
        Assert.Equal(3, db.GetDataTable("SELECT * FROM [Order Details]").Rows.Count)
    End Sub

    <Theory>
    <InlineData("Microsoft Access")>
    <InlineData("MS SQL Server")>
    Public Sub GetDatabaseTablesListsTheUserTables(ByVal dbType As String)
        Dim db As CodeGenDataLib.DataLib = NewDataLib(dbType)
        ' A view is added so the assertion below proves that views are left out of the list.
        db.ExecuteSQL("CREATE VIEW [Current Products] AS SELECT * FROM Products")
        Dim dt As DataTable = db.GetDatabaseTables()
        ' Exactly the eight base tables, in alphabetical order.
        Assert.Equal({"Categories", "Customers", "Employees", "Order Details", "Orders", "Products", "Shippers", "Suppliers"},
                     dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("TABLE_NAME"))))
        Assert.All(dt.Rows.Cast(Of DataRow), Sub(r) Assert.Equal("TABLE", r("TABLE_TYPE")))
    End Sub

    <Fact>
    Public Sub SqlServerListsCatalogsAndUserTables()
        Dim db As CodeGenDataLib.DataLib = NewDataLib("MS SQL Server")
        ' Servername is the copy folder, so an mdf copied there under another name shows up as a
        ' second catalog, "pubs".
        File.Copy(Path.Combine(db.Servername, "Northwind.mdf"), Path.Combine(db.Servername, "pubs.mdf"))
        ' An empty catalog lets sp_databases run with no database selected.
        db.Catalog = ""
        Dim catalogs As DataTable = db.GetDataTable("EXEC sp_databases")
        ' The names are sorted before comparing, because the test does not rely on the order
        ' sp_databases returns.
        Assert.Equal({"Northwind", "pubs"}, catalogs.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("DATABASE_NAME"))).OrderBy(Function(n) n))
        db.Catalog = "Northwind"
        Dim tables As DataTable = db.GetDataTable("SELECT name as [table_name] FROM sysobjects WHERE type = 'u' and name <> 'dtproperties' order by name")
        Assert.Equal(8, tables.Rows.Count)
        ' In name order, index 3 is the fourth table, after Categories, Customers and Employees.
        Assert.Equal("Order Details", tables.Rows(3)("table_name"))
    End Sub
End Class
