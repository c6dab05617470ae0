''' <summary>
''' Holds one row of the Customers table in eleven string fields and moves it to and from the
''' database as SQL text built by hand and run through DataLib. Each property setter stores its
''' value and then raises the matching Changed event, so GetRecord, which loads a row through the
''' setters, fires all eleven events. CustomerID is the key that every per-record method depends on:
''' set it before calling GetRecord, UpdateRecord or DeleteRecord. Every value goes into SQL through
''' FixSQL. Every database method wraps any exception in a new one whose message begins with a class
''' and method prefix.
''' </summary>
Public Class clsCustomers
''' <summary>
''' Each event is raised only by its own property setter, on every assignment, even when the new
''' value equals the old one.
''' </summary>
Public Event PostalCode_Changed As EventHandler
    Public Event CustomerID_Changed As EventHandler
    Public Event CompanyName_Changed As EventHandler
    Public Event ContactName_Changed As EventHandler
    Public Event ContactTitle_Changed As EventHandler
    Public Event Address_Changed As EventHandler
    Public Event City_Changed As EventHandler
    Public Event Phone_Changed As EventHandler
    Public Event Region_Changed As EventHandler
    Public Event Fax_Changed As EventHandler
    Public Event Country_Changed As EventHandler

    ''' <summary>
    ''' Every field starts as an empty string rather than Nothing. A new object that is inserted
    ''' straight away therefore writes empty text into each column, not NULL.
    ''' </summary>
    Private m_CustomerID As String = ""
    Private m_CompanyName As String = ""
    Private m_ContactName As String = ""
    Private m_ContactTitle As String = ""
    Private m_Address As String = ""
    Private m_City As String = ""
    Private m_Region As String = ""
    Private m_PostalCode As String = ""
    Private m_Country As String = ""
    Private m_Phone As String = ""
    Private m_Fax As String = ""

    ' Fields that we do not track
Private snapshot_time As String
''' <summary>
''' The key property. UpdateRecord, GetRecord and SetCustomersID read it through this property,
''' while DeleteRecord reads the field behind it.
''' </summary>
Public Property CustomerID() As String
        Get
            Return m_CustomerID
        End Get
Set(ByVal value As String)
            m_CustomerID = value
            RaiseEvent CustomerID_Changed(Me, New EventArgs())
        End Set
    End Property
Public Property CompanyName() As String
        Get
            Return m_CompanyName
        End Get
Set(ByVal value As String)
            m_CompanyName = value
            RaiseEvent CompanyName_Changed(Me, New EventArgs())
        End Set
    End Property
Public Property ContactName() As String
        Get
            Return m_ContactName
        End Get
Set(ByVal value As String)
            m_ContactName = value
            RaiseEvent ContactName_Changed(Me, New EventArgs())
        End Set
    End Property
Public Property ContactTitle() As String
        Get
            Return m_ContactTitle
        End Get
Set(ByVal value As String)
            m_ContactTitle = value
            RaiseEvent ContactTitle_Changed(Me, New EventArgs())
        End Set
    End Property
Public Property Address() As String
        Get
            Return m_Address
        End Get
Set(ByVal value As String)
            m_Address = value
            RaiseEvent Address_Changed(Me, New EventArgs())
        End Set
    End Property
Public Property City() As String
        Get
            Return m_City
        End Get
Set(ByVal value As String)
            m_City = value
            RaiseEvent City_Changed(Me, New EventArgs())
        End Set
    End Property
Public Property Region() As String
        Get
            Return m_Region
        End Get
Set(ByVal value As String)
            m_Region = value
            RaiseEvent Region_Changed(Me, New EventArgs())
        End Set
    End Property
Public Property PostalCode() As String
        Get
            Return m_PostalCode
        End Get
Set(ByVal value As String)
            m_PostalCode = value
            RaiseEvent PostalCode_Changed(Me, New EventArgs())
        End Set
    End Property
Public Property Country() As String
        Get
            Return m_Country
        End Get
Set(ByVal value As String)
            m_Country = value
            RaiseEvent Country_Changed(Me, New EventArgs())
        End Set
    End Property
Public Property Phone() As String
        Get
            Return m_Phone
        End Get
Set(ByVal value As String)
            m_Phone = value
            RaiseEvent Phone_Changed(Me, New EventArgs())
        End Set
    End Property
Public Property Fax() As String
        Get
            Return m_Fax
        End Get
Set(ByVal value As String)
            m_Fax = value
            RaiseEvent Fax_Changed(Me, New EventArgs())
        End Set
    End Property



    Public Function GetSHA1(ByVal ClearText As String) As String
        ' ASCIIEncoding turns any character above 127 into '?' before hashing. It does the same to
        ' hash bytes above 127 when turning the result back into text.
        Dim ByteConverter As System.Text.ASCIIEncoding = New System.Text.ASCIIEncoding()
        Dim bytHashValue() As Byte = ByteConverter.GetBytes(ClearText)
        Dim Sha1 As New System.Security.Cryptography.SHA1CryptoServiceProvider
        Dim bytHash As Byte() = Sha1.ComputeHash(bytHashValue)
        Return ByteConverter.GetString(bytHash)
    End Function

    Public Function QuareRixEncrypt(ByRef Text_ As String) As String

        Dim Key As String, Ascii As Object
        Dim Counter, KeyLen As Long
        Dim TextLen As Long
        Key = ""
        KeyLen = Len(Key)
        TextLen = Len(Text_)
        For Counter = 1 To TextLen
            ' The index formula cycles through the key. In VB a True comparison is -1, so when
            ' Counter Mod KeyLen is 0 the term adds KeyLen back. With a key length of 3, counters
            ' 1, 2, 3, 4 pick key positions 1, 2, 3, 1.
            Ascii = Asc(Mid(Key, Counter Mod KeyLen - (KeyLen * ((Counter Mod KeyLen) = 0)), 1))
            Mid(Text_, Counter, 1) = Chr(Asc(Mid(Text_, Counter, 1)) Xor Ascii)
        Next
        QuareRixEncrypt = Text_
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, for example
    ''' O'Brien becomes O''Brien. Callers must add the surrounding quotes themselves.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String) As String
    Return Replace(strIn, "'", "''")
        End Function

    Public Sub InsertRecord()
    Dim objLocalDB As New DataLib
        Dim strSQL As String


        Try
            ' The column list and the SELECT value list below must stay in the same order, because
            ' values are matched to columns by position, not by name.
            strSQL = "INSERT INTO [Customers] ("
strSQL &= "CustomerID,"
strSQL &= "CompanyName,"
strSQL &= "ContactName,"
strSQL &= "ContactTitle,"
strSQL &= "Address,"
strSQL &= "City,"
strSQL &= "Region,"
strSQL &= "PostalCode,"
strSQL &= "Country,"
strSQL &= "Phone,"
strSQL &= "Fax)"

            ' Uses INSERT ... SELECT with literal values and no FROM clause, which yields exactly
            ' one row built from the current fields.
            strSQL &= " SELECT"
strSQL &= "'" & FixSQL(m_CustomerID) & "',"
strSQL &= "'" & FixSQL(m_CompanyName) & "',"
strSQL &= "'" & FixSQL(m_ContactName) & "',"
strSQL &= "'" & FixSQL(m_ContactTitle) & "',"
strSQL &= "'" & FixSQL(m_Address) & "',"
strSQL &= "'" & FixSQL(m_City) & "',"
strSQL &= "'" & FixSQL(m_Region) & "',"
strSQL &= "'" & FixSQL(m_PostalCode) & "',"
strSQL &= "'" & FixSQL(m_Country) & "',"
strSQL &= "'" & FixSQL(m_Phone) & "',"
strSQL &= "'" & FixSQL(m_Fax) & "'"

            objLocalDB.ExecuteSQL(strSQL)

        Catch objException As Exception
            ' Fail
            Throw New Exception("classCustomers::InsertRecord::Error occured." & objException.Message, objException)
        End Try

    End Sub

    ''' <summary>
    ''' Writes every field back, including empty strings. A field that was never loaded or set
    ''' therefore overwrites the stored column with empty text.
    ''' </summary>
    Public Sub UpdateRecord()
    Dim objLocalDB As New DataLib
        Dim strSQL As String
        Try
            strSQL = "UPDATE [Customers] SET "
strSQL &= "CustomerID = '" & FixSQL(m_CustomerID) & "',"
strSQL &= "CompanyName = '" & FixSQL(m_CompanyName) & "',"
strSQL &= "ContactName = '" & FixSQL(m_ContactName) & "',"
strSQL &= "ContactTitle = '" & FixSQL(m_ContactTitle) & "',"
strSQL &= "Address = '" & FixSQL(m_Address) & "',"
strSQL &= "City = '" & FixSQL(m_City) & "',"
strSQL &= "Region = '" & FixSQL(m_Region) & "',"
strSQL &= "PostalCode = '" & FixSQL(m_PostalCode) & "',"
strSQL &= "Country = '" & FixSQL(m_Country) & "',"
strSQL &= "Phone = '" & FixSQL(m_Phone) & "',"
strSQL &= "Fax = '" & FixSQL(m_Fax) & "'"
' The row is matched by the current CustomerID, the same value written in the SET clause above.
' Because the old ID is not kept anywhere, this method cannot move a record to a new ID.
strSQL &= " WHERE CustomerID = '" & FixSQL(CustomerID) & "'"
            objLocalDB.ExecuteSQL(strSQL)
        Catch objException As Exception
            ' Fail
            Throw New Exception("classCustomers::UpdateRecord::Error occured." & objException.Message, objException)
        Finally
        End Try
    End Sub
    Public Sub DeleteRecord()
    Dim objLocalDB As New DataLib
        Dim strSQL As String

        Try
            strSQL = "DELETE FROM  [Customers]"
            ' Removes every row whose CustomerID equals the field. If no row matches, the
            ' statement affects nothing and no exception is raised here.
            strSQL &= " WHERE  CustomerID = '" & FixSQL(m_CustomerID) & "'"
            objLocalDB.ExecuteSQL(strSQL)
        Catch objException As Exception
            ' Fail
            Throw New Exception("classCustomers::DeleteRecord::Error occured." & objException.Message, objException)
        Finally
        End Try

    End Sub

    Public Function GetAllInDataTable() As DataTable
    Dim objLocalDB As New DataLib
    Dim strSQL As String

        Try
            strSQL = "SELECT * FROM [Customers] "
            GetAllInDataTable = objLocalDB.GetDataTable(strSQL)
            ' An empty table is treated as an error rather than returned as an empty DataTable.
            ' The outer Catch then wraps this message a second time.
            If GetAllInDataTable.Rows.Count < 1 Then
                Throw New Exception("Record(s) not found in database! " & ControlChars.CrLf & ControlChars.CrLf & "SQL -> " & strSQL, New Exception)
            End If

        Catch objException As Exception
            ' Fail
            Throw New Exception("classCustomers::GetAllInDataTable::Error occured." & objException.Message, objException)
        Finally
            objLocalDB = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Reads the row for the current CustomerID and copies its columns into the properties, firing
    ''' each Changed event in turn. Only the first row returned is used.
    ''' </summary>
    Public Sub GetRecord()
    Dim objLocalDB As New DataLib
    Dim dtLocal As DataTable
        Dim strSQL As String

        Try
            ' Now() is evaluated by the database, so snapshot_time records the database's clock at
            ' the moment of the read, not the client's.
            strSQL = "SELECT *, Now() AS snapshot_time FROM [Customers] WHERE CustomerID = '" & FixSQL(CustomerID) & "'"
            dtLocal = objLocalDB.GetDataTable(strSQL)
            If dtLocal.Rows.Count < 1 Then
                Throw New Exception("Record not found in database! " & ControlChars.CrLf & ControlChars.CrLf & "SQL -> " & strSQL, New Exception)
            End If
            ' Concatenating with an empty string turns the value into a string, so a null snapshot
            ' becomes empty text instead of raising an error.
            snapshot_time = (dtLocal.Rows(0)("snapshot_time") & "")
            ' Setting CustomerID again writes back the value that was already used in the query
            ' and raises CustomerID_Changed once more.
            CustomerID = DirectCast(dtLocal.Rows(0)("CustomerID").ToString() & "", String)
            CompanyName = DirectCast(dtLocal.Rows(0)("CompanyName").ToString() & "", String)
            ContactName = DirectCast(dtLocal.Rows(0)("ContactName").ToString() & "", String)
            ContactTitle = DirectCast(dtLocal.Rows(0)("ContactTitle").ToString() & "", String)
            Address = DirectCast(dtLocal.Rows(0)("Address").ToString() & "", String)
            City = DirectCast(dtLocal.Rows(0)("City").ToString() & "", String)
            Region = DirectCast(dtLocal.Rows(0)("Region").ToString() & "", String)
            PostalCode = DirectCast(dtLocal.Rows(0)("PostalCode").ToString() & "", String)
            Country = DirectCast(dtLocal.Rows(0)("Country").ToString() & "", String)
            Phone = DirectCast(dtLocal.Rows(0)("Phone").ToString() & "", String)
            Fax = DirectCast(dtLocal.Rows(0)("Fax").ToString() & "", String)


        Catch objException As Exception
            ' Fail
            Throw New Exception("clsCustomers::GetRecord::Error occured." & objException.Message, objException)
        Finally
            ' dtLocal stays Nothing if GetDataTable throws, so the check keeps Finally from
            ' raising a second exception that would hide the first one.
            If Not dtLocal Is Nothing Then dtLocal.Dispose()
        End Try
    End Sub
    Public Function SetCustomersID() As String
        ' This routine uses a slightly different approach appropriate for a small table on SQL Server. This could cause a performance problem if there is over 100000 rows. Oracle deevloper should be use SQL select nextval('CustomerID') hint!
    Dim objLocalDB As New DataLib
        Dim strSQL As String
        Dim dt As DataTable
        Try
            ' RIGHT of the full length returns the whole ID, so every CustomerID must convert to
            ' int or the query fails. With IDs 7 and 12 the result is 13. On an empty table MAX
            ' gives NULL, and the method returns an empty string.
            strSQL = "SELECT max(convert(int,right(CustomerID,(len(CustomerID))))) + 1 AS Total FROM [Customers] "
            dt = objLocalDB.GetDataTable(strSQL)
            ' Concatenating with an empty string turns a NULL Total into "". Trim then removes any
            ' padding around the number.
            Return Trim(dt.Rows(0)("Total") & "")
        Catch objException As Exception
            ' Fail
            Throw New Exception("classCustomers::SetCustomers::Error occured." & objException.Message, objException)
        Finally
            ' dt is disposed only if the query returned a table. The Return value has already been
            ' computed before Finally runs, so disposing here does not affect it.
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Function

End Class
