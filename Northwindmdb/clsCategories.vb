' Holds one Categories row in memory and moves it to and from the database through DataLib, using
' SQL built by string concatenation. Each property setter stores its value and raises the matching
' _Changed event, so GetRecord and InsertRecord fire these events as they fill the object. Callers
' set CategoryID before GetRecord, UpdateRecord or DeleteRecord, because those statements filter
' on it, while InsertRecord fills CategoryID from the database afterwards. Each data method wraps
' a failure in a new Exception prefixed with the class and method name and keeps the original as
' InnerException. Two separate helpers hash or XOR-transform strings.
Imports System.Security.Cryptography
Imports System.Text
Imports System.Data.SqlClient
Public Class clsCategories
    'events
    Public Event CategoryID_Changed As System.EventHandler
    Public Event Description_Changed As System.EventHandler
    Public Event Picture_Changed As System.EventHandler
    Public Event CategoryName_Changed As System.EventHandler

    'local variable(s) to hold property value(s)
    Private m_CategoryID As Long = 0
    Private m_CategoryName As String = ""
    Private m_Description As String = ""
    ''' <summary>
    ''' Picture is held and written as a number, and GetRecord does not read it back from the row.
    ''' </summary>
    Private m_Picture As Long = 0

   	Public Property CategoryID() As Long
        Get
            CategoryID = m_CategoryID
        End Get
        Set(ByVal Value As Long)
            m_CategoryID = Value
            ' The event is raised on every assignment, even when the new value equals the old one.
            RaiseEvent CategoryID_Changed(Me, New System.EventArgs())
        End Set
    End Property

	Public Property CategoryName() As String
        Get
            CategoryName = m_CategoryName
        End Get
        Set(ByVal Value As String)
            m_CategoryName = Value
            RaiseEvent CategoryName_Changed(Me, New System.EventArgs())
        End Set
    End Property


	Public Property Description() As String
        Get
            Description = m_Description
        End Get
        Set(ByVal Value As String)
            m_Description = Value
            RaiseEvent Description_Changed(Me, New System.EventArgs())
        End Set
    End Property


	Public Property Picture() As Long
        Get
            Picture = m_Picture
        End Get
        Set(ByVal Value As Long)
            m_Picture = Value
            RaiseEvent Picture_Changed(Me, New System.EventArgs())
        End Set
    End Property

    'convert a string to encrypted on-way values
    'Passwords should be stored as hash
    Public Function GetSHA1(ByVal ClearText As String) As String

        Dim SHA1Alg As SHA1CryptoServiceProvider
        Dim CodingSys As ASCIIEncoding
        Dim bytSource() As Byte
        Dim bytTarget() As Byte
        Dim strValueBase64 As String

        SHA1Alg = New SHA1CryptoServiceProvider

        'Create our coding system to get bytes
        CodingSys = New ASCIIEncoding
        ' ASCIIEncoding replaces each character outside the 0 to 127 range with '?', so different
        ' non-ASCII inputs can produce the same hash.
        bytSource = CodingSys.GetBytes(ClearText)

        'Calculate input bytes hash
        bytTarget = SHA1Alg.ComputeHash(bytSource)

        'Create a string of the base64 hash
        strValueBase64 = Convert.ToBase64String(bytTarget)

        ' SHA-1 yields 20 bytes, so the Base64 string returned is always 28 characters long.
        Return (strValueBase64)

    End Function

    'Simple encryption that encrypts with the identical key used to decrypt.
    'Encrypting the string a second time decrypts the string back into its
    'original text.
    Function QuareRixEncrypt(ByRef Text_ As String) As String

        'If you change this cipher the code cannot decrypt
        'a message that was encrypted with a previous cipher.
        Dim QuareRixCipher_ As String
        Dim QuareRixCipherLen As Long
        Dim CryptRes As Object
        Dim Counter As Long

        QuareRixCipher_ = ""

        QuareRixCipherLen = Len(QuareRixCipher_)   ' Makes Length function faster

        '     Note: the VB "Mod" (modulus) operator here FORCES the cipher to repeat,
        '           so it can be as long as you want!
        For Counter = 1 To Len(Text_)
            ' The index expression wraps Counter into 1 to the cipher length: when Counter Mod
            ' length is 0 the comparison is True, CShort(True) is -1, and the length is added
            ' back. With length 3, Counter 4 gives 1, and Counter 3 gives 0 + 3 = 3, the last
            ' cipher character.
            CryptRes = Asc(Mid$(QuareRixCipher_, Counter Mod QuareRixCipherLen - CShort(QuareRixCipherLen) * CShort(Counter Mod QuareRixCipherLen = 0), 1))      ' Get cipher character ASCII value and...
            ' Text_ is ByRef, so the caller's string is overwritten in place, and XORing the same
            ' positions again restores the original characters.
            Mid$(Text_, Counter, 1) = Chr(Asc(Mid$(Text_, Counter, 1)) Xor CryptRes)  ' Substitute new character to original string.
        Next Counter
        Return Text_

    End Function

    Private Function FixSQL(ByVal strIn As String) As String
        ' Doubling single quotes lets values such as Chef's Specials sit inside the quoted SQL
        ' literals; only the string fields pass through here, while numbers are inserted with
        ' CStr.
        Return Replace(strIn, "'", "''")
    End Function

    Public Sub InsertRecord()

        Dim fData As New DataLib

        Try

            Dim strSQL As String
            strSQL = "INSERT INTO [Categories] ("
            strSQL = strSQL + "CategoryName,"
            strSQL = strSQL + "Description,"
            strSQL = strSQL + "Picture)"

            ' INSERT with a SELECT of literal values and no FROM clause adds exactly one row.
            strSQL = strSQL + " SELECT "

            strSQL = strSQL & "'" & FixSQL(m_CategoryName) & "',"
            strSQL = strSQL & "'" & FixSQL(m_Description) & "',"
            strSQL = strSQL & CStr(m_Picture)

            fData.ExecuteSQL(strSQL)
            ' @@IDENTITY returns the last identity value generated, and assigning it through the
            ' property also raises CategoryID_Changed.
            CategoryID = fData.GetSQLCommand("SELECT @@IDENTITY").ExecuteScalar()

        Catch ex As Exception
            Throw New Exception("classCategories::InsertRecord::Error occured." & ex.Message, ex)
        End Try

    End Sub

    Public Sub UpdateRecord()

        Dim fData As New DataLib
        Try

            Dim strSQL As String
            strSQL = "UPDATE [Categories] SET "

            strSQL = strSQL & "CategoryName = '" & FixSQL(m_CategoryName) & "',"
            strSQL = strSQL & "Description = '" & FixSQL(m_Description) & "',"
            strSQL = strSQL & "Picture = " & CStr(m_Picture) & "  "

            ' When no row has this CategoryID the statement changes nothing.
            strSQL = strSQL & " WHERE CategoryID = " & CategoryID & ""

            fData.ExecuteSQL(strSQL)

        Catch ex As Exception
            Throw New Exception("classCategories::UpdateRecord::Error occured." & ex.Message, ex)
        Finally

        End Try

    End Sub

    Public Sub DeleteRecord()
        Dim fData As New DataLib
        Try

            Dim strSQL As String
            strSQL = "DELETE FROM  [Categories]"

            strSQL = strSQL & " WHERE  CategoryID = " & m_CategoryID & ""

            fData.ExecuteSQL(strSQL)

        Catch ex As Exception
            Throw New Exception("classCategories::DeleteRecord::Error occured." & ex.Message, ex)
        Finally

        End Try
    End Sub

    Public Function GetAllInDataTable() As DataTable
        Dim fData As New DataLib
        Dim dt As DataTable
        Try
            Dim strSQL As String
            strSQL = "SELECT * FROM [Categories] "

            dt = fData.GetDataTable(strSQL)

            ' An empty table is treated as an error, so callers never receive an empty DataTable,
            ' and the message carries the SQL text.
            If (dt.Rows.Count() < 1) Then
                Throw New Exception("Record(s) not found in database! " & vbCrLf & vbCrLf & _
                        "SQL -> " & strSQL, New Exception)
            End If

            Return dt

        Catch ex As Exception
            Throw New Exception("classCategories::GetAllInDataTable::Error occured." & ex.Message, ex)
        Finally
            fData = Nothing
        End Try
    End Function

    Private snapshot_time As String
    Public Sub GetRecord()
        Dim fData As New DataLib
        Dim dt As DataTable
        Try
            Dim strSQL As String
            ' Now() adds the database's current time as an extra column, kept in snapshot_time as
            ' the moment of this read.
            strSQL = "SELECT *, Now() AS snapshot_time FROM [Categories] WHERE CategoryID = " & CategoryID & ""

            dt = fData.GetDataTable(strSQL)

            If (dt.Rows.Count() < 1) Then
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & _
                        "SQL -> " & strSQL, New Exception)
            End If

            ' Appending an empty string turns a DBNull into text instead of throwing.
            Me.snapshot_time = CType(dt.Rows(0)("snapshot_time") & "", String)

            ' IIf evaluates both branches but uses the row value only when it is not DBNull, so a
            ' null key becomes 0.
            Me.CategoryID = CType(IIf(IsDBNull(dt.Rows(0)("CategoryID")), 0, dt.Rows(0)("CategoryID")), Long)
            Me.CategoryName = CType(dt.Rows(0)("CategoryName").ToString() & "", String)
            Me.Description = CType(dt.Rows(0)("Description").ToString() & "", String)


        Catch ex As Exception
            Throw New Exception("clsCategories::GetRecord::Error occured." & ex.Message, ex)
        Finally

            ' dt is still Nothing when GetDataTable throws, which is why it is checked before
            ' Dispose.
            If Not dt Is Nothing Then dt.Dispose()

        End Try
    End Sub

    Public Function SetCategoriesID() As String
        Dim fData As New DataLib
        Dim dt As DataTable
        Try
            Dim strSQL As String
            ' Adding one to the highest key proposes the next one, for example a highest
            ' CategoryID of 8 yields "9"; on an empty table max is NULL, so the result becomes an
            ' empty string after the concatenation below.
            strSQL = "SELECT max(CategoryID) + 1 AS Total FROM [Categories] "

            dt = fData.GetDataTable(strSQL)

            Return Trim(CType(dt.Rows(0)("Total") & "", String))

        Catch ex As Exception
            Throw New Exception("classCategories::SetCategories::Error occured." & ex.Message, ex)
        Finally
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Function

End Class
