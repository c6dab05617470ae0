Imports System.Text
Imports System.Windows.Forms
Imports System.Data.OleDb

Public Class clsEmployees
        ''' <summary>
        ''' Backing fields that the SQL builders read directly, so each statement uses whatever was
        ''' last assigned, whether through a property, GetRecord or InsertRecord.
        ''' </summary>
        Private m_EmployeeID As Long = 0
        Private m_LastName As String = ""
        Private m_FirstName As String = ""
        Private m_Title As String = ""
        Private m_TitleOfCourtesy As String = ""
        ''' <summary>
        ''' BirthDate and HireDate are kept as text and written as quoted literals, so the database
        ''' parses them; GetRecord fills them with the column value's ToString form.
        ''' </summary>
        Private m_BirthDate As String = ""
        Private m_HireDate As String = ""
        Private m_Address As String = ""
        Private m_City As String = ""
        Private m_Region As String = ""
        Private m_PostalCode As String = ""
        Private m_Country As String = ""
        Private m_HomePhone As String = ""
        Private m_Extension As String = ""
        ''' <summary>
        ''' Photo and ReportsTo are numeric and are written into the SQL without quotes, unlike the
        ''' text fields.
        ''' </summary>
        Private m_Photo As Long = 0
        Private m_Notes As String = ""
        Private m_ReportsTo As Long = 0
        ''' <summary>
        ''' Filled only by GetRecord with the database's Now() at the time of the read, converted to
        ''' text; no other code in this class reads it.
        ''' </summary>
        Private snapshot_time As String
    ''' <summary>
    ''' Each event is raised by the matching property setter on every assignment, with no check for
    ''' an unchanged value, so GetRecord and InsertRecord also fire them when they load values.
    ''' </summary>
    Event HireDate_Changed As EventHandler
    Event BirthDate_Changed As EventHandler
    Event TitleOfCourtesy_Changed As EventHandler
    Event Title_Changed As EventHandler
    Event FirstName_Changed As EventHandler
    Event LastName_Changed As EventHandler
    Event EmployeeID_Changed As EventHandler
    Event HomePhone_Changed As EventHandler
    Event Extension_Changed As EventHandler
    Event Photo_Changed As EventHandler
    Event Notes_Changed As EventHandler
    Event Country_Changed As EventHandler

        ''' <summary>
        ''' Hashes the text with SHA-1 and returns the digest as a string rather than as bytes.
        ''' </summary>
        Public Function GetSHA1(ByVal ClearText As String) As String
            Dim ByteSourceText() As Byte
            Dim ByteHash() As Byte
            Dim Sha1 As System.Security.Cryptography.SHA1CryptoServiceProvider
            Dim EncodingType As System.Text.ASCIIEncoding

            'Translate our text string into a byte array.
            EncodingType = New System.Text.ASCIIEncoding()
            ' ASCII encoding gives one byte per character of ClearText.
            ByteSourceText = EncodingType.GetBytes(ClearText)

            'Compute the hash value from the source.
            Sha1 = New System.Security.Cryptography.SHA1CryptoServiceProvider()
            ByteHash = Sha1.ComputeHash(ByteSourceText)

            ' The 20-byte digest is decoded with the same ASCII encoding, giving a 20-character
            ' string.
            Return EncodingType.GetString(ByteHash)
        End Function

        Event ReportsTo_Changed As EventHandler
        Event PostalCode_Changed As EventHandler
        Event Address_Changed As EventHandler
        Event City_Changed As EventHandler
        Event Region_Changed As EventHandler

        ''' <summary>
        ''' XORs each character of Text_ with a character of Cle, cycling through Cle by position,
        ''' and returns the result.
        ''' </summary>
        Public Function QuareRixEncrypt(ByRef Text_ As String) As String

            Dim VK As Object
            Dim Cle As String
            Dim LenVK As Long
            Dim LenMessage As Long
            Dim i As Long

            Cle = ""
            LenVK = Len(Cle)
            LenMessage = Len(Text_)

            For i = 1 To LenMessage
                ' Picks the key position for character i: i Mod LenVK, except when that is 0,
                ' where the comparison is True (-1 in VB) and LenVK is added back. With a key
                ' length of 3, i = 1, 2, 3, 4 map to positions 1, 2, 3, 1.
                VK = Asc(Mid(Cle, (i Mod LenVK) - (LenVK * ((i Mod LenVK) = 0)), 1))
                ' The Mid$ statement overwrites the character in place, and because Text_ is ByRef
                ' the caller's variable is changed as well as returned.
                Mid$(Text_, i, 1) = Chr(Asc(Mid$(Text_, i, 1)) Xor VK)
            Next

            QuareRixEncrypt = Text_

        End Function

    ''' <summary>
    ''' Doubles every single quote so a value placed inside a quoted SQL literal stays one literal,
    ''' e.g. O'Brien becomes O''Brien.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String) As String
        Dim ss As String
        ss = strIn
        FixSQL = Replace(ss, "'", "''")
    End Function


    ''' <summary>
    ''' Writes the current field values as a new Employees row, then stores the key the database
    ''' assigned in EmployeeID.
    ''' </summary>
    Public Sub InsertRecord()
        Dim dl As New DataLib
        Try
            ' EmployeeID is left out of the column list so the database generates it; the column
            ' order here must match the value order below.
            Dim sSql As String = "INSERT INTO [Employees] ("
            sSql = sSql & "LastName,"
            sSql = sSql & "FirstName,"
            sSql = sSql & "Title,"
            sSql = sSql & "TitleOfCourtesy,"
            sSql = sSql & "BirthDate,"
            sSql = sSql & "HireDate,"
            sSql = sSql & "Address,"
            sSql = sSql & "City,"
            sSql = sSql & "Region,"
            sSql = sSql & "PostalCode,"
            sSql = sSql & "Country,"
            sSql = sSql & "HomePhone,"
            sSql = sSql & "Extension,"
            sSql = sSql & "Photo,"
            sSql = sSql & "Notes,"
            sSql = sSql & "ReportsTo)"
            ' INSERT ... SELECT with literal values adds exactly one row, just as a VALUES list
            ' would.
            sSql = sSql & " SELECT "
            sSql = sSql & "'" & FixSQL(m_LastName) & "',"
            sSql = sSql & "'" & FixSQL(m_FirstName) & "',"
            sSql = sSql & "'" & FixSQL(m_Title) & "',"
            sSql = sSql & "'" & FixSQL(m_TitleOfCourtesy) & "',"
            sSql = sSql & "'" & FixSQL(m_BirthDate) & "',"
            sSql = sSql & "'" & FixSQL(m_HireDate) & "',"
            sSql = sSql & "'" & FixSQL(m_Address) & "',"
            sSql = sSql & "'" & FixSQL(m_City) & "',"
            sSql = sSql & "'" & FixSQL(m_Region) & "',"
            sSql = sSql & "'" & FixSQL(m_PostalCode) & "',"
            sSql = sSql & "'" & FixSQL(m_Country) & "',"
            sSql = sSql & "'" & FixSQL(m_HomePhone) & "',"
            sSql = sSql & "'" & FixSQL(m_Extension) & "',"
            ' Photo goes in unquoted; FixSQL only converts the Long to text here.
            sSql = sSql & "" & FixSQL(m_Photo) & ","
            sSql = sSql & "'" & FixSQL(m_Notes) & "',"
            sSql = sSql & "" & FixSQL(m_ReportsTo) & ""
            dl.ExecuteSQL(sSql)
            ' SELECT @@IDENTITY returns the last generated identity value. Assigning it through
            ' the property raises EmployeeID_Changed, and it lets UpdateRecord and GetRecord
            ' target the new row.
            EmployeeID = dl.GetSQLCommand("SELECT @@IDENTITY").ExecuteScalar()
        Catch ex As Exception
            ' Every method here wraps failures in a new exception whose message starts with the
            ' class and method name, keeping the original as InnerException.
            Throw New Exception("classEmployees::InsertRecord::Error occured." & ex.Message, ex)
        Finally
        End Try
    End Sub


    ''' <summary>
    ''' Overwrites every column except the key with the current field values, so a field that was
    ''' never loaded or set writes its default back to the row.
    ''' </summary>
    Public Sub UpdateRecord()
        Dim dl As New DataLib
        Try
            Dim sSql As String = "UPDATE [Employees] SET "
            sSql = sSql & "LastName = '" & FixSQL(m_LastName) & "',"
            sSql = sSql & "FirstName = '" & FixSQL(m_FirstName) & "',"
            sSql = sSql & "Title = '" & FixSQL(m_Title) & "',"
            sSql = sSql & "TitleOfCourtesy = '" & FixSQL(m_TitleOfCourtesy) & "',"
            sSql = sSql & "BirthDate = '" & FixSQL(m_BirthDate) & "',"
            sSql = sSql & "HireDate = '" & FixSQL(m_HireDate) & "',"
            sSql = sSql & "Address = '" & FixSQL(m_Address) & "',"
            sSql = sSql & "City = '" & FixSQL(m_City) & "',"
            sSql = sSql & "Region = '" & FixSQL(m_Region) & "',"
            sSql = sSql & "PostalCode = '" & FixSQL(m_PostalCode) & "',"
            sSql = sSql & "Country = '" & FixSQL(m_Country) & "',"
            sSql = sSql & "HomePhone = '" & FixSQL(m_HomePhone) & "',"
            sSql = sSql & "Extension = '" & FixSQL(m_Extension) & "',"
            sSql = sSql & "Photo = " & m_Photo & "  ,"
            sSql = sSql & "Notes = '" & FixSQL(m_Notes) & "',"
            sSql = sSql & "ReportsTo = " & m_ReportsTo & "  "
            ' The row is chosen by the current EmployeeID, so that must be set first (for example
            ' by GetRecord or InsertRecord).
            sSql = sSql & " WHERE EmployeeID = " & EmployeeID & ""
            dl.ExecuteSQL(sSql)
        Catch ex As Exception
            Throw New Exception("classEmployees::UpdateRecord::Error occured." & ex.Message, ex)
        Finally
        End Try
    End Sub


    ''' <summary>
    ''' Removes the row whose key equals m_EmployeeID; set EmployeeID before calling.
    ''' </summary>
    Public Sub DeleteRecord()
        Dim dl As New DataLib
        Try
            Dim sSql As String = "DELETE FROM  [Employees]"
            sSql = sSql & " WHERE  EmployeeID = " & m_EmployeeID & ""
            dl.ExecuteSQL(sSql)
        Catch ex As Exception
            Throw New Exception("classEmployees::DeleteRecord::Error occured." & ex.Message, ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Returns every Employees row and treats an empty table as an error instead of returning it.
    ''' </summary>
    Public Function GetAllInDataTable() As DataTable
        Dim dl As New DataLib
        Try
            Dim sSql As String = "SELECT * FROM [Employees] "
            GetAllInDataTable = dl.GetDataTable(sSql)
            ' This exception is thrown inside the Try, so the Catch below wraps it again and the
            ' caller sees the method prefix before the "not found" text.
            If GetAllInDataTable.Rows.Count < 1 Then Throw New Exception("Record(s) not found in database! " & vbCrLf & vbCrLf & "SQL -> " & sSql, New Exception)
        Catch ex As Exception
            Throw New Exception("classEmployees::GetAllInDataTable::Error occured." & ex.Message, ex)
        Finally
            dl = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Loads the row for the current EmployeeID into the properties, so each setter raises its
    ''' _Changed event; a missing row raises an exception.
    ''' </summary>
    Public Sub GetRecord()
        Dim dl As New DataLib
        Dim dt As DataTable
        Try
            ' Now() adds the database's current time as an extra column, which is saved as the
            ' snapshot time of this read.
            Dim sSql As String = "SELECT *, Now() AS snapshot_time FROM [Employees] WHERE EmployeeID = " & EmployeeID & ""
            dt = dl.GetDataTable(sSql)
            If dt.Rows.Count < 1 Then Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & sSql, New Exception)
            snapshot_time = dt.Rows(0).Item("snapshot_time") & ""
            ' A null key becomes 0; IIf evaluates both branches, and the chosen Object is
            ' converted to Long on assignment.
            EmployeeID = IIf(IsDBNull(dt.Rows(0).Item("EmployeeID")), 0, dt.Rows(0).Item("EmployeeID"))
            ' Appending "" after ToString keeps these as text; a null column gives DBNull, whose
            ' ToString is an empty string.
            LastName = dt.Rows(0).Item("LastName").ToString & ""
            FirstName = dt.Rows(0).Item("FirstName").ToString & ""
            Title = dt.Rows(0).Item("Title").ToString & ""
            TitleOfCourtesy = dt.Rows(0).Item("TitleOfCourtesy").ToString & ""
            BirthDate = dt.Rows(0).Item("BirthDate").ToString & ""
            HireDate = dt.Rows(0).Item("HireDate").ToString & ""
            Address = dt.Rows(0).Item("Address").ToString & ""
            City = dt.Rows(0).Item("City").ToString & ""
            Region = dt.Rows(0).Item("Region").ToString & ""
            PostalCode = dt.Rows(0).Item("PostalCode").ToString & ""
            Country = dt.Rows(0).Item("Country").ToString & ""
            HomePhone = dt.Rows(0).Item("HomePhone").ToString & ""
            Extension = dt.Rows(0).Item("Extension").ToString & ""
            ' Photo is not read from the row, so m_Photo keeps its value from before the call.
            Notes = dt.Rows(0).Item("Notes").ToString & ""
            ReportsTo = IIf(IsDBNull(dt.Rows(0).Item("ReportsTo")), 0, dt.Rows(0).Item("ReportsTo"))
        Catch ex As Exception
            Throw New Exception("clsEmployees::GetRecord::Error occured." & ex.Message, ex)
        Finally
            ' dt stays Nothing if GetDataTable threw, hence the check before Dispose.
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Every property below follows the same pattern: the getter returns the backing field and the
    ''' setter stores the value, then raises the matching _Changed event.
    ''' </summary>
    Public Property EmployeeID() As Long
        Get
            EmployeeID = m_EmployeeID
        End Get
        Set(ByVal Value As Long)
            m_EmployeeID = Value
            RaiseEvent EmployeeID_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property LastName() As String
        Get
            LastName = m_LastName
        End Get
        Set(ByVal Value As String)
            m_LastName = Value
            RaiseEvent LastName_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property FirstName() As String
        Get
            FirstName = m_FirstName
        End Get
        Set(ByVal Value As String)
            m_FirstName = Value
            RaiseEvent FirstName_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property Title() As String
        Get
            Title = m_Title
        End Get
        Set(ByVal Value As String)
            m_Title = Value
            RaiseEvent Title_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property TitleOfCourtesy() As String
        Get
            TitleOfCourtesy = m_TitleOfCourtesy
        End Get
        Set(ByVal Value As String)
            m_TitleOfCourtesy = Value
            RaiseEvent TitleOfCourtesy_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property BirthDate() As String
        Get
            BirthDate = m_BirthDate
        End Get
        Set(ByVal Value As String)
            m_BirthDate = Value
            RaiseEvent BirthDate_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property HireDate() As String
        Get
            HireDate = m_HireDate
        End Get
        Set(ByVal Value As String)
            m_HireDate = Value
            RaiseEvent HireDate_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property Address() As String
        Get
            Address = m_Address
        End Get
        Set(ByVal Value As String)
            m_Address = Value
            RaiseEvent Address_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property City() As String
        Get
            City = m_City
        End Get
        Set(ByVal Value As String)
            m_City = Value
            RaiseEvent City_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property Region() As String
        Get
            Region = m_Region
        End Get
        Set(ByVal Value As String)
            m_Region = Value
            RaiseEvent Region_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property PostalCode() As String
        Get
            PostalCode = m_PostalCode
        End Get
        Set(ByVal Value As String)
            m_PostalCode = Value
            RaiseEvent PostalCode_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property Country() As String
        Get
            Country = m_Country
        End Get
        Set(ByVal Value As String)
            m_Country = Value
            RaiseEvent Country_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property HomePhone() As String
        Get
            HomePhone = m_HomePhone
        End Get
        Set(ByVal Value As String)
            m_HomePhone = Value
            RaiseEvent HomePhone_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property Extension() As String
        Get
            Extension = m_Extension
        End Get
        Set(ByVal Value As String)
            m_Extension = Value
            RaiseEvent Extension_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property Photo() As Long
        Get
            Photo = m_Photo
        End Get
        Set(ByVal Value As Long)
            m_Photo = Value
            RaiseEvent Photo_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property Notes() As String
        Get
            Notes = m_Notes
        End Get
        Set(ByVal Value As String)
            m_Notes = Value
            RaiseEvent Notes_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property ReportsTo() As Long
        Get
            ReportsTo = m_ReportsTo
        End Get
        Set(ByVal Value As Long)
            m_ReportsTo = Value
            RaiseEvent ReportsTo_Changed(Me, New System.EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Suggests the next key as text without assigning it to any field; for example, if the largest
    ''' EmployeeID is 9 it returns "10".
    ''' </summary>
    Public Function SetEmployeesID() As String
        Dim dl As New DataLib
        Dim dt As DataTable

        Try
            ' max(EmployeeID) + 1 is computed by the database over all rows, so two callers
            ' running before either inserts get the same number.
            Dim sSql As String = "SELECT max(EmployeeID) + 1 AS Total FROM [Employees] "
            dt = dl.GetDataTable(sSql)
            ' Appending "" converts the value (or DBNull) to text before Trim.
            SetEmployeesID = Trim(dt.Rows(0).Item("Total") & "")
        Catch ex As Exception
            Throw New Exception("classEmployees::SetEmployees::Error occured." & ex.Message, ex)
        Finally
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Function

End Class
