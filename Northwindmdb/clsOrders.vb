''' <summary>
''' Maps one row of the Orders table onto private fields and moves it to and from the database
''' through DataLib, building each SQL statement as text. Every public property stores its field and
''' then raises a matching _Changed event, so loading a row or receiving a new key notifies
''' listeners field by field. Callers set OrderID before GetRecord, UpdateRecord or DeleteRecord,
''' because those target the row by that key; InsertRecord sends every other field and then reads
''' the generated key back. Each database method wraps any failure in a new exception whose message
''' starts with a label naming the class and method.
''' </summary>
Public Class clsOrders

    '<NOTES>

    'Any changes or additions to the table structure have to be 
    'reflected manually in this class and the database class too

    '</NOTES>


    Public Event ShipAddress_Changed As EventHandler
    ''' <summary>
    ''' Each event is raised by its property setter after the field is stored, with no check that
    ''' the value changed, so assigning the same value still fires it.
    ''' </summary>
    Public Event ShipCity_Changed As EventHandler
    Public Event Freight_Changed As EventHandler
    Public Event ShipVia_Changed As EventHandler
    Public Event ShipRegion_Changed As EventHandler
    Public Event ShippedDate_Changed As EventHandler
    Public Event CustomerID_Changed As EventHandler
    Public Event RequiredDate_Changed As EventHandler
    Public Event OrderID_Changed As EventHandler
    Public Event ShipPostalCode_Changed As EventHandler
    Public Event OrderDate_Changed As EventHandler
    Public Event ShipName_Changed As EventHandler
    Public Event ShipCountry_Changed As EventHandler
    Public Event EmployeeID_Changed As EventHandler

       'Private member variables
Private m_OrderID As Long = 0
Private m_CustomerID As String = ""
Private m_EmployeeID As Long = 0
''' <summary>
''' The three date fields are held as text and quoted straight into SQL, so their format is whatever
''' the caller or GetRecord supplied.
''' </summary>
Private m_OrderDate As String = ""
Private m_RequiredDate As String = ""
Private m_ShippedDate As String = ""
Private m_ShipVia As Long = 0
Private m_Freight As Decimal = 0
Private m_ShipName As String = ""
Private m_ShipAddress As String = ""
Private m_ShipCity As String = ""
Private m_ShipRegion As String = ""
Private m_ShipPostalCode As String = ""
Private m_ShipCountry As String = ""
''' <summary>
''' Set only by GetRecord from the database's Now() at read time, kept as text.
''' </summary>
Private snapshot_time As String


''' <summary>
''' Assigned by InsertRecord and GetRecord through this setter, which is why OrderID_Changed fires
''' after both.
''' </summary>
Public Property OrderID As Long
    Get
        Return m_OrderID
    End Get

    Set(Value As Long)
            m_OrderID = Value
            RaiseEvent OrderID_Changed(Me, New System.EventArgs)
    End Set
End Property    

Public Property CustomerID As String
    Get
        Return m_CustomerID
    End Get

    Set(Value As String)
            m_CustomerID = Value
            RaiseEvent CustomerID_Changed(Me, New System.EventArgs)
    End Set
End Property    

Public Property EmployeeID As Long
    Get
        Return m_EmployeeID
    End Get

    Set(Value As Long)
            m_EmployeeID = Value
            RaiseEvent EmployeeID_Changed(Me, New System.EventArgs)
    End Set
End Property    

Public Property OrderDate As String
    Get
        Return m_OrderDate
    End Get

    Set(Value As String)
            m_OrderDate = Value
            RaiseEvent OrderDate_Changed(Me, New System.EventArgs)
    End Set
End Property    

Public Property RequiredDate As String
    Get
        Return m_RequiredDate
    End Get

    Set(Value As String)
            m_RequiredDate = Value
            RaiseEvent RequiredDate_Changed(Me, New System.EventArgs)
    End Set
End Property    

Public Property ShippedDate As String
    Get
        Return m_ShippedDate
    End Get

    Set(Value As String)
            m_ShippedDate = Value
            RaiseEvent ShippedDate_Changed(Me, New System.EventArgs)
    End Set
End Property    

Public Property ShipVia As Long
    Get
        Return m_ShipVia
    End Get

    Set(Value As Long)
            m_ShipVia = Value
            RaiseEvent ShipVia_Changed(Me, New System.EventArgs)
    End Set
End Property    

''' <summary>
''' Decimal keeps the fractional freight amount without floating-point rounding.
''' </summary>
Public Property Freight As Decimal
    Get
        Return m_Freight
    End Get

    Set(Value As Decimal)
            m_Freight = Value
            RaiseEvent Freight_Changed(Me, New System.EventArgs)
    End Set
End Property    

Public Property ShipName As String
    Get
        Return m_ShipName
    End Get

    Set(Value As String)
            m_ShipName = Value
            RaiseEvent ShipName_Changed(Me, New System.EventArgs)
    End Set
End Property    

Public Property ShipAddress As String
    Get
        Return m_ShipAddress
    End Get

    Set(Value As String)
            m_ShipAddress = Value
            RaiseEvent ShipAddress_Changed(Me, New System.EventArgs)
    End Set
End Property    

Public Property ShipCity As String
    Get
        Return m_ShipCity
    End Get

    Set(Value As String)
            m_ShipCity = Value
            RaiseEvent ShipCity_Changed(Me, New System.EventArgs)
    End Set
End Property    

Public Property ShipRegion As String
    Get
        Return m_ShipRegion
    End Get

    Set(Value As String)
            m_ShipRegion = Value
            RaiseEvent ShipRegion_Changed(Me, New System.EventArgs)
    End Set
End Property    

Public Property ShipPostalCode As String
    Get
        Return m_ShipPostalCode
    End Get

    Set(Value As String)
            m_ShipPostalCode = Value
            RaiseEvent ShipPostalCode_Changed(Me, New System.EventArgs)
    End Set
End Property    

Public Property ShipCountry As String
    Get
        Return m_ShipCountry
    End Get

    Set(Value As String)
            m_ShipCountry = Value
            RaiseEvent ShipCountry_Changed(Me, New System.EventArgs)
    End Set
End Property    


#Region "Encryption" 

''' <summary>
''' Hashes the ASCII bytes of ClearText with SHA-1 and returns the 20 digest bytes decoded through
''' the same ASCII encoding, not as hex.
''' </summary>
Public Function GetSHA1(ByVal ClearText As String) As String

    Dim Enc As New System.Text.ASCIIEncoding
    Dim ClearByte() As Byte = Enc.GetBytes(ClearText)
    Dim CryptoSHA1 As New System.Security.Cryptography.SHA1CryptoServiceProvider

    Dim HashValue() As Byte = CryptoSHA1.ComputeHash(ClearByte)
    Return Enc.GetString(HashValue)

End Function

Public Function QuareRixEncrypt(ByRef Text_ As String) As String

    'kind of crappy encryption, good luck guessing   ;^)

    Dim i As Long
    Dim Key As String
    Dim KL As Long
    Dim XorChar As Object

    i = 0
    Key = ""
    KL = Len(Key)
    For i = 1 To Len(Text_)
        XorChar = Asc(Mid(Key, (i Mod KL) - (KL * ((i Mod KL) = 0)), 1))
        Mid(Text_, i, 1) = Chr(Asc(Mid(Text_, i, 1)) Xor XorChar)
    Next i
    QuareRixEncrypt = Text_

End Function
#End Region


''' <summary>
''' Doubling quotes lets a value sit inside a quoted SQL literal: O'Brien becomes O''Brien.
''' </summary>
Private Function FixSQL(ByVal strIn As String) As String
    'Place any string manipulation that needs to be made 
    'safe to save in the Db in here. ie double up on single quotes etc.
    Return Replace(strIn, "'", "''")
End Function


''' <summary>
''' OrderID is left out of the column list so the database assigns it.
''' </summary>
Public Sub InsertRecord()
    Dim db As New DataLib
    Try

        Dim strSQL As String
        strSQL = "INSERT INTO [Orders] ("
        strSQL &= "CustomerID,"
        strSQL &= "EmployeeID,"
        strSQL &= "OrderDate,"
        strSQL &= "RequiredDate,"
        strSQL &= "ShippedDate,"
        strSQL &= "ShipVia,"
        strSQL &= "Freight,"
        strSQL &= "ShipName,"
        strSQL &= "ShipAddress,"
        strSQL &= "ShipCity,"
        strSQL &= "ShipRegion,"
        strSQL &= "ShipPostalCode,"
        strSQL &= "ShipCountry)"
        ' INSERT ... SELECT with a list of literals inserts exactly one row.
        strSQL &= " SELECT " 

        strSQL &= "'" & FixSQL(Me.m_CustomerID) & "',"
        ' The Long is converted to text for FixSQL and then quoted, so the database receives
        ' EmployeeID as a quoted literal and converts it to the column type.
        strSQL &= "'" & FixSQL(Me.m_EmployeeID) & "',"
        strSQL &= "'" & FixSQL(Me.m_OrderDate) & "',"
        strSQL &= "'" & FixSQL(Me.m_RequiredDate) & "',"
        ' An empty ShippedDate becomes the SQL keyword Null rather than an empty quoted string, so
        ' an unshipped order stores no date.
        strSQL &= IIf(Len(Me.m_ShippedDate) > 0, "'" & FixSQL(Me.m_ShippedDate) & "'", "Null") & ","
        strSQL &= "'" & FixSQL(Me.m_ShipVia) & "',"
        ' Here the Decimal is turned into text by an implicit conversion, while UpdateRecord
        ' formats it with the invariant culture.
        strSQL &= "'" & FixSQL(Me.m_Freight) & "',"
        strSQL &= "'" & FixSQL(Me.m_ShipName) & "',"
        strSQL &= "'" & FixSQL(Me.m_ShipAddress) & "',"
        strSQL &= "'" & FixSQL(Me.m_ShipCity) & "',"
        strSQL &= "'" & FixSQL(Me.m_ShipRegion) & "',"
        strSQL &= "'" & FixSQL(Me.m_ShipPostalCode) & "',"
        strSQL &= "'" & FixSQL(Me.m_ShipCountry) & "'"

        db.ExecuteSQL(strSQL)
        ' The value returned by SELECT @@IDENTITY is stored through the property, so listeners see
        ' the new key.
        Me.OrderID = db.GetSQLCommand("SELECT @@IDENTITY").ExecuteScalar()

    Catch ex As Exception
        ' The inner exception is kept, so the database error stays reachable while the message
        ' gains the method label.
        Throw New Exception("classOrders::InsertRecord::Error occured." & _
         ex.Message, ex)
    End Try
End Sub

''' <summary>
''' Every column is overwritten from the current fields, so a field never loaded or set sends its
''' default (0 or empty text) to the row.
''' </summary>
Public Sub UpdateRecord()
    Dim db As New DataLib
    Try
        Dim strSQL As String
        strSQL = "UPDATE [Orders] SET "
        strSQL &= "CustomerID = '" & FixSQL(Me.m_CustomerID) & "',"
        ' Numeric fields are written unquoted, unlike in InsertRecord.
        strSQL &= "EmployeeID = " & Me.m_EmployeeID & "  ,"
        strSQL &= "OrderDate = '" & FixSQL(Me.m_OrderDate) & "',"
        strSQL &= "RequiredDate = '" & FixSQL(Me.m_RequiredDate) & "',"
        strSQL &= "ShippedDate = " & IIf(Len(Me.m_ShippedDate) > 0, "'" & FixSQL(Me.m_ShippedDate) & "'", "Null") & ","
        strSQL &= "ShipVia = " & Me.m_ShipVia & "  ,"
        ' Invariant formatting always uses a dot as decimal separator, so 12.5 is written as 12.5
        ' even where the current culture would produce 12,5.
        strSQL &= "Freight = " & Me.m_Freight.ToString(Globalization.CultureInfo.InvariantCulture) & "  ,"
        strSQL &= "ShipName = '" & FixSQL(Me.m_ShipName) & "',"
        strSQL &= "ShipAddress = '" & FixSQL(Me.m_ShipAddress) & "',"
        strSQL &= "ShipCity = '" & FixSQL(Me.m_ShipCity) & "',"
        strSQL &= "ShipRegion = '" & FixSQL(Me.m_ShipRegion) & "',"
        strSQL &= "ShipPostalCode = '" & FixSQL(Me.m_ShipPostalCode) & "',"
        strSQL &= "ShipCountry = '" & FixSQL(Me.m_ShipCountry) & "'"

        ' The key comes from the property, so OrderID must be set or loaded first.
        strSQL &= " WHERE OrderID = " & Me.OrderID & ""

        db.ExecuteSQL(strSQL)


    Catch ex As Exception
        Throw New Exception("classOrders::UpdateRecord::Error occured." & _
         ex.Message, ex)
    Finally

    End Try
End Sub

Public Sub DeleteRecord()
    Dim db As New DataLib
    Try
        Dim strSQL As String
        ' The row is chosen only by m_OrderID; no other field is checked.
        strSQL = "DELETE FROM  [Orders]"
        strSQL &= " WHERE  OrderID = " & Me.m_OrderID & ""
        db.ExecuteSQL(strSQL)
    Catch ex As Exception
        Throw New Exception("classOrders::DeleteRecord::Error occured." & _
         ex.Message, ex)
    Finally

    End Try
End Sub

''' <summary>
''' Returns every Orders row; an empty table is treated as an error, not as an empty result.
''' </summary>
Public Function GetAllInDataTable() As DataTable 
    Dim db As New DataLib

    Try

        Dim strSELECT As String
        strSELECT = "SELECT * FROM [Orders] "

        GetAllInDataTable = db.GetDataTable(strSELECT)

        ' This exception is caught by the Catch below and wrapped again, so the caller's message
        ' reads the method label followed by the not-found text and the SQL.
        If GetAllInDataTable.Rows.Count < 1 Then
            Throw New Exception("Record(s) not found in database! " & vbCrLf & _
            vbCrLf & "SQL -> " & strSELECT, New Exception)
        End If

    Catch ex As Exception
        Throw New Exception("classOrders::GetAllInDataTable::Error occured." & ex.Message, ex)
    Finally
        db = Nothing
    End Try
End Function

Public Sub GetRecord()
    Dim db As New DataLib
    Dim dt As DataTable
    Try

        Dim strSELECT As String

        ' Now() is evaluated by the database in the same query, giving the time this row was read.
        strSELECT = "SELECT *, Now() AS snapshot_time FROM [Orders] WHERE OrderID = " & Me.OrderID & ""

        dt = db.GetDataTable(strSELECT)

        ' A key matching no row raises an error and leaves every field unchanged, since the
        ' assignments come after this check.
        If dt.Rows.Count < 1 Then
            Throw New Exception("Record not found in database! " & vbCrLf & _
            vbCrLf & "SQL -> " & strSELECT, New Exception)
        End If

        Me.snapshot_time = dt.Rows(0)("snapshot_time") & ""
        ' Numeric columns that are DBNull become 0; the others take the stored value through the
        ' property's type.
        Me.OrderID = IIf(IsDBNull(dt.Rows(0)("OrderID")), 0, dt.Rows(0)("OrderID"))
        ' Text columns use ToString, which gives an empty string for DBNull, so no field is ever
        ' set to Nothing.
        Me.CustomerID = dt.Rows(0)("CustomerID").ToString & ""
        Me.EmployeeID = IIf(IsDBNull(dt.Rows(0)("EmployeeID")), 0, dt.Rows(0)("EmployeeID"))
        ' Date columns arrive as date values and are turned into text here, so their format
        ' follows the current culture.
        Me.OrderDate = dt.Rows(0)("OrderDate").ToString & ""
        Me.RequiredDate = dt.Rows(0)("RequiredDate").ToString & ""
        Me.ShippedDate = dt.Rows(0)("ShippedDate").ToString & ""
        Me.ShipVia = IIf(IsDBNull(dt.Rows(0)("ShipVia")), 0, dt.Rows(0)("ShipVia"))
        Me.Freight = IIf(IsDBNull(dt.Rows(0)("Freight")), 0, dt.Rows(0)("Freight"))
        Me.ShipName = dt.Rows(0)("ShipName").ToString & ""
        Me.ShipAddress = dt.Rows(0)("ShipAddress").ToString & ""
        Me.ShipCity = dt.Rows(0)("ShipCity").ToString & ""
        Me.ShipRegion = dt.Rows(0)("ShipRegion").ToString & ""
        Me.ShipPostalCode = dt.Rows(0)("ShipPostalCode").ToString & ""
        Me.ShipCountry = dt.Rows(0)("ShipCountry").ToString & ""

    Catch ex As Exception
        Throw New Exception("clsOrders::GetRecord::Error occured." & ex.Message, ex)
    Finally
        ' If GetDataTable failed, dt is still Nothing and the Dispose is skipped.
        If Not dt Is Nothing Then dt.Dispose()
    End Try
End Sub


''' <summary>
''' Returns the next key as text, computed as the largest OrderID plus one: a maximum of 11077 gives
''' "11078".
''' </summary>
Public Function SetOrdersID() As String
    Dim db As New DataLib
    Dim dt As DataTable
    Try

        Dim strSELECT As String

        strSELECT = "SELECT max(OrderID) + 1 AS Total FROM [Orders] "

        dt = db.GetDataTable(strSELECT)

        ' On an empty table max() is Null, so Total is DBNull, the concatenation yields an empty
        ' string and that is returned.
        Return Trim(dt.Rows(0)("Total") & "")

    Catch ex As Exception
        Throw New Exception("classOrders::SetOrders::Error occured." & ex.Message, ex)
    Finally
        If Not dt Is Nothing Then dt.Dispose()
    End Try
End Function

End Class
