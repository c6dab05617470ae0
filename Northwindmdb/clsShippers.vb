Imports System.Data.SqlClient
Imports System.Text.ASCIIEncoding

Public Class clsShippers

#Region " Private Members "
    ''' <summary>
    ''' Key of the Shippers row. GetRecord, UpdateRecord and DeleteRecord select by it, and
    ''' InsertRecord fills it after inserting.
    ''' </summary>
    Private m_ShipperID As Long = 0
    Private m_CompanyName As String = ""
    Private m_Phone As String = ""
    ''' <summary>
    ''' Text of the database clock, taken from the Now() column that GetRecord adds to its query.
    ''' </summary>
    Private snapshot_time As String
#End Region

    ''' <summary>
    ''' Same hashing as in clsProducts: SHA-1 over the ASCII bytes of ClearText, decoded back
    ''' through ASCII into a 20-character string.
    ''' </summary>
    Public Function GetSHA1(ByVal ClearText As String) As String

        'The GetSHA1 function returns the SHA1 hash decoded as an ASCII string:
        Dim encoding As New System.Text.ASCIIEncoding() 'requires System.Text.ASCIIEncoding
        Dim result As Byte()
        Dim SHA As New System.Security.Cryptography.SHA1CryptoServiceProvider() 'requires System.Security.Cryptography

        'This is one implementation of the abstract class SHA1.
        result = SHA.ComputeHash(encoding.GetBytes(ClearText))
        Return encoding.GetString(result)

    End Function

    ''' <summary>
    ''' Rewrites the ByRef Text_ in place with Mid$ and returns it, so the caller's variable and the
    ''' result match. Empty input is returned unchanged.
    ''' </summary>
    Public Function QuareRixEncrypt(ByRef Text_ As String) As String

        'Enkripsikan Text_

        Dim Index As Long
        Dim Tmp_Text As String
        Dim LenKey As Long
        Dim KeyChar As Object

        Tmp_Text = ""

        LenKey = Len(Tmp_Text)

        For Index = 1 To Len(Text_)

            KeyChar = Asc(Mid$(Tmp_Text, Index Mod LenKey - (CShort(LenKey) * CShort(Index Mod LenKey = 0)), 1))
            Mid$(Text_, Index, 1) = Chr(Asc(Mid$(Text_, Index, 1)) Xor KeyChar)

        Next

        Return (Text_)

    End Function

    ''' <summary>
    ''' Doubles single quotes so the text stays inside its literal. For example, A'B becomes A''B.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String) As String
        Return Replace(strIn, "'", "''")
    End Function

    Public Sub InsertRecord()

        Dim DL As New DataLib

        Try


            Dim SQL As String

            SQL = "INSERT INTO [Shippers] ("

            SQL &= "CompanyName,"
            SQL &= "Phone)"

            SQL &= " SELECT "

            SQL &= "'" & FixSQL(m_CompanyName) & "',"
            SQL &= "'" & FixSQL(m_Phone) & "'"

            DL.ExecuteSQL(SQL)
            ShipperID = DL.GetSQLCommand("SELECT @@IDENTITY").ExecuteScalar()


        Catch ex As Exception

            Throw New Exception("classShippers::InsertRecord::Error occured." & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Both columns are text, so each value goes through FixSQL and is quoted. The row is chosen by
    ''' ShipperID, and the key itself is never updated.
    ''' </summary>
    Public Sub UpdateRecord()

        Dim DL As New DataLib

        Try


            Dim SQL As String

            SQL = "UPDATE [Shippers] SET "

            SQL &= "CompanyName = '" & FixSQL(m_CompanyName) & "',"
            SQL &= "Phone = '" & FixSQL(m_Phone) & "'"

            SQL &= " WHERE ShipperID = " & ShipperID & ""

            DL.ExecuteSQL(SQL)


        Catch ex As Exception

            Throw New Exception("classShippers::UpdateRecord::Error occured." & ex.Message, ex)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Removes the row keyed by m_ShipperID. The object keeps its field values afterwards.
    ''' </summary>
    Public Sub DeleteRecord()

        Dim DL As New DataLib

        Try

            Dim SQL As String

            SQL = "DELETE FROM  [Shippers]"

            SQL &= " WHERE  ShipperID = " & m_ShipperID & ""

            DL.ExecuteSQL(SQL)


        Catch ex As Exception

            Throw New Exception("classShippers::DeleteRecord::Error occured." & ex.Message, ex)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Returns every shipper. A table with no rows raises an exception carrying the query text,
    ''' which is then wrapped with this method's name.
    ''' </summary>
    Public Function GetAllInDataTable() As DataTable

        Dim DL As New DataLib

        Try

            Dim SQL As String
            Dim DT As DataTable

            SQL = "SELECT * FROM [Shippers] "

            DT = DL.GetDataTable(SQL)

            If DT.Rows.Count < 1 Then
                Throw New Exception("Record(s) not found in database! " & vbNewLine & vbNewLine & "SQL -> " & SQL, New Exception)
            End If

            Return DT

        Catch ex As Exception

            Throw New Exception("classShippers::GetAllInDataTable::Error occured." & ex.Message, ex)

        Finally

            DL = Nothing

        End Try

    End Function

    ''' <summary>
    ''' ShipperID must be set beforehand. Refills the three properties from the first row, raising
    ''' each _Changed event, and throws when no row has that key.
    ''' </summary>
    Public Sub GetRecord()

        Dim DL As New DataLib
        Dim DT As DataTable = Nothing

        Try

            Dim SQL As String

            SQL = "SELECT *, Now() AS snapshot_time FROM [Shippers] WHERE ShipperID = " & ShipperID & ""

            DT = DL.GetDataTable(SQL)

            If DT.Rows.Count < 1 Then
                Throw New Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & SQL, New Exception)
            End If

            snapshot_time = DT.Rows(0)("snapshot_time") & ""
            ' IIf turns a NULL key into 0.
            ShipperID = IIf(IsDBNull(DT.Rows(0)("ShipperID")), 0, DT.Rows(0)("ShipperID"))
            CompanyName = DT.Rows(0)("CompanyName").ToString & ""
            ' ToString turns a NULL Phone into an empty string.
            Phone = DT.Rows(0)("Phone").ToString & ""

        Catch ex As Exception

            Throw New Exception("clsShippers::GetRecord::Error occured." & ex.Message, ex)

        Finally

            ' DT is Nothing when the query itself failed.
            If Not DT Is Nothing Then DT.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Returns the next key as text, so a highest ShipperID of 3 gives "4". An empty table makes
    ''' MAX NULL, which ends up as an empty string.
    ''' </summary>
    Public Function SetShippersID() As String

        Dim DL As New DataLib
        Dim DT As DataTable = Nothing

        Try

            Dim SQL As String

            SQL = "SELECT max(ShipperID) + 1 AS Total FROM [Shippers] "

            DT = DL.GetDataTable(SQL)

            Return Trim((DT.Rows(0)("Total") & ""))

        Catch ex As Exception

            Throw New Exception("classShippers::SetShippers::Error occured." & ex.Message, ex)

        Finally

            If Not DT Is Nothing Then DT.Dispose()

        End Try

    End Function

#Region " Event Fields "

    ''' <summary>
    ''' Each event is raised by its matching setter on every assignment, even when the value is
    ''' unchanged.
    ''' </summary>
    Public Event CompanyName_Changed As EventHandler
    Public Event ShipperID_Changed As EventHandler
    Public Event Phone_Changed As EventHandler

#End Region

#Region " Property Methods "

    Property ShipperID() As Long
        Get
            Return m_ShipperID
        End Get
        Set(ByVal Value As Long)
            m_ShipperID = Value
            RaiseEvent ShipperID_Changed(Me, New EventArgs)
        End Set
    End Property
    Property CompanyName() As String
        Get
            Return m_CompanyName
        End Get
        Set(ByVal Value As String)
            m_CompanyName = Value
            RaiseEvent CompanyName_Changed(Me, New EventArgs)
        End Set
    End Property
    Property Phone() As String
        Get
            Return m_Phone
        End Get
        Set(ByVal Value As String)
            m_Phone = Value
            RaiseEvent Phone_Changed(Me, New EventArgs)
        End Set
    End Property

#End Region

End Class
