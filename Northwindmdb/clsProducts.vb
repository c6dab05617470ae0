Imports System.Data.SqlClient
Imports System.Text.ASCIIEncoding

Public Class clsProducts

#Region " Private Members "
    ''' <summary>
    ''' Key of the row this object maps to. GetRecord, UpdateRecord and DeleteRecord select by it,
    ''' and InsertRecord fills it from the new row.
    ''' </summary>
    Private m_ProductID As Long = 0
    Private m_ProductName As String = ""
    Private m_SupplierID As Long = 0
    Private m_CategoryID As Long = 0
    Private m_QuantityPerUnit As String = ""
    Private m_UnitPrice As Decimal = 0
    Private m_UnitsInStock As Long = 0
    Private m_UnitsOnOrder As Long = 0
    Private m_ReorderLevel As Long = 0
    ''' <summary>
    ''' Nothing assigned to a Boolean is False, so a new object starts as not discontinued.
    ''' </summary>
    Private m_Discontinued As Boolean = Nothing
    ''' <summary>
    ''' Text of the database clock at the moment GetRecord last read the row. No property exposes it
    ''' and no statement in this class writes it back.
    ''' </summary>
    Private snapshot_time As String
#End Region

    ''' <summary>
    ''' Hashes the ASCII bytes of ClearText with SHA-1, then decodes the 20 hash bytes through the
    ''' same ASCII encoding, so the result is a 20-character string rather than hex digits.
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
    ''' Text_ is passed ByRef and each character is rewritten in place with the Mid$ statement, so
    ''' the caller's variable ends up holding the same string that is returned. An empty Text_ skips
    ''' the loop and comes back unchanged.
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
    ''' Doubles each single quote so a value stays inside a '...' literal. For example, O'Neil
    ''' becomes O''Neil. Numbers passed here are first converted to their text.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String) As String
        Return Replace(strIn, "'", "''")
    End Function

    ''' <summary>
    ''' Adds the current field values as one new Products row and then loads the generated key into
    ''' ProductID. Any failure is rethrown with the method's name in front of its message and the
    ''' original kept as the inner exception.
    ''' </summary>
    Public Sub InsertRecord()

        Dim DL As New DataLib

        Try


            Dim SQL As String

            ' ProductID is left out of the column list, so the key comes from the database and is
            ' read back afterwards.
            SQL = "INSERT INTO [Products] ("

            SQL &= "ProductName,"
            SQL &= "SupplierID,"
            SQL &= "CategoryID,"
            SQL &= "QuantityPerUnit,"
            SQL &= "UnitPrice,"
            SQL &= "UnitsInStock,"
            SQL &= "UnitsOnOrder,"
            SQL &= "ReorderLevel,"
            SQL &= "Discontinued)"


            ' An INSERT with a bare SELECT value list and no FROM inserts exactly one row.
            SQL &= " SELECT "

            ' Every value except Discontinued is sent as a quoted literal, numbers included,
            ' written as text such as '12'.
            SQL &= "'" & FixSQL(m_ProductName) & "',"
            SQL &= "'" & FixSQL(m_SupplierID) & "',"
            SQL &= "'" & FixSQL(m_CategoryID) & "',"
            SQL &= "'" & FixSQL(m_QuantityPerUnit) & "',"
            SQL &= "'" & FixSQL(m_UnitPrice) & "',"
            SQL &= "'" & FixSQL(m_UnitsInStock) & "',"
            SQL &= "'" & FixSQL(m_UnitsOnOrder) & "',"
            SQL &= "'" & FixSQL(m_ReorderLevel) & "',"
            ' CInt of a Boolean gives -1 for True and 0 for False, and the result is written
            ' unquoted.
            SQL &= "" & CInt(m_Discontinued) & ""


            DL.ExecuteSQL(SQL)
            ' SELECT @@IDENTITY returns the key generated by the last insert. Assigning it through
            ' the property raises ProductID_Changed, and the Object result is converted to Long
            ' implicitly.
            ProductID = DL.GetSQLCommand("SELECT @@IDENTITY").ExecuteScalar()


        Catch ex As Exception

            Throw New Exception("classProducts::InsertRecord::Error occured." & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Overwrites every column of the row whose key is ProductID with the current field values. The
    ''' key itself is never changed here, and a key that matches no row makes the UPDATE touch
    ''' nothing.
    ''' </summary>
    Public Sub UpdateRecord()

        Dim DL As New DataLib

        Try


            Dim SQL As String

            SQL = "UPDATE [Products] SET "

            SQL &= "ProductName = '" & FixSQL(m_ProductName) & "',"
            ' Numeric columns are written unquoted here, unlike in InsertRecord.
            SQL &= "SupplierID = " & m_SupplierID & "  ,"
            SQL &= "CategoryID = " & m_CategoryID & "  ,"
            SQL &= "QuantityPerUnit = '" & FixSQL(m_QuantityPerUnit) & "',"
            ' The invariant culture keeps '.' as the decimal separator whatever the machine's
            ' locale. For example, 18.5 is written as 18.5 and never as 18,5.
            SQL &= "UnitPrice = " & m_UnitPrice.ToString(Globalization.CultureInfo.InvariantCulture) & "  ,"
            SQL &= "UnitsInStock = " & m_UnitsInStock & "  ,"
            SQL &= "UnitsOnOrder = " & m_UnitsOnOrder & "  ,"
            SQL &= "ReorderLevel = " & m_ReorderLevel & "  ,"
            SQL &= "Discontinued = " & CInt(m_Discontinued) & "  "

            SQL &= " WHERE ProductID = " & ProductID & ""

            DL.ExecuteSQL(SQL)


        Catch ex As Exception

            Throw New Exception("classProducts::UpdateRecord::Error occured." & ex.Message, ex)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row whose key is the current m_ProductID. The fields keep their values, so the
    ''' object still describes the removed row.
    ''' </summary>
    Public Sub DeleteRecord()

        Dim DL As New DataLib

        Try

            Dim SQL As String

            SQL = "DELETE FROM  [Products]"

            SQL &= " WHERE  ProductID = " & m_ProductID & ""

            DL.ExecuteSQL(SQL)


        Catch ex As Exception

            Throw New Exception("classProducts::DeleteRecord::Error occured." & ex.Message, ex)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Returns every Products row. An empty table is reported as an exception rather than as an
    ''' empty DataTable, so callers must be ready to catch it.
    ''' </summary>
    Public Function GetAllInDataTable() As DataTable

        Dim DL As New DataLib

        Try

            Dim SQL As String
            Dim DT As DataTable

            SQL = "SELECT * FROM [Products] "

            DT = DL.GetDataTable(SQL)

            If DT.Rows.Count < 1 Then
                Throw New Exception("Record(s) not found in database! " & vbNewLine & vbNewLine & "SQL -> " & SQL, New Exception)
            End If

            Return DT

        Catch ex As Exception

            Throw New Exception("classProducts::GetAllInDataTable::Error occured." & ex.Message, ex)

        Finally

            DL = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Loads the row whose key is ProductID into the properties, so ProductID must be set first.
    ''' Each assignment goes through a setter, so every _Changed event fires once per load, even
    ''' when a value is the same as before.
    ''' </summary>
    Public Sub GetRecord()

        Dim DL As New DataLib
        Dim DT As DataTable = Nothing

        Try

            Dim SQL As String

            ' Now() is added as an extra column so that the read carries the database's current
            ' time alongside the row.
            SQL = "SELECT *, Now() AS snapshot_time FROM [Products] WHERE ProductID = " & ProductID & ""

            DT = DL.GetDataTable(SQL)

            If DT.Rows.Count < 1 Then
                Throw New Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & SQL, New Exception)
            End If

            ' Concatenating with an empty string turns the value into its text form.
            snapshot_time = DT.Rows(0)("snapshot_time") & ""
            ' IIf maps a NULL column to 0, and the Object it returns is converted to the
            ' property's type implicitly.
            ProductID = IIf(IsDBNull(DT.Rows(0)("ProductID")), 0, DT.Rows(0)("ProductID"))
            ' ToString of DBNull is an empty string, so a NULL text column becomes "".
            ProductName = DT.Rows(0)("ProductName").ToString & ""
            SupplierID = IIf(IsDBNull(DT.Rows(0)("SupplierID")), 0, DT.Rows(0)("SupplierID"))
            CategoryID = IIf(IsDBNull(DT.Rows(0)("CategoryID")), 0, DT.Rows(0)("CategoryID"))
            QuantityPerUnit = DT.Rows(0)("QuantityPerUnit").ToString & ""
            UnitPrice = IIf(IsDBNull(DT.Rows(0)("UnitPrice")), 0, DT.Rows(0)("UnitPrice"))
            UnitsInStock = IIf(IsDBNull(DT.Rows(0)("UnitsInStock")), 0, DT.Rows(0)("UnitsInStock"))
            UnitsOnOrder = IIf(IsDBNull(DT.Rows(0)("UnitsOnOrder")), 0, DT.Rows(0)("UnitsOnOrder"))
            ReorderLevel = IIf(IsDBNull(DT.Rows(0)("ReorderLevel")), 0, DT.Rows(0)("ReorderLevel"))
            Discontinued = IIf(IsDBNull(DT.Rows(0)("Discontinued")), 0, CBool(DT.Rows(0)("Discontinued")))

        Catch ex As Exception

            Throw New Exception("clsProducts::GetRecord::Error occured." & ex.Message, ex)

        Finally

            ' DT stays Nothing if GetDataTable failed, hence the check before Dispose.
            If Not DT Is Nothing Then DT.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Proposes the next key as text: the largest ProductID plus one, so a maximum of 77 gives
    ''' "78". On an empty table MAX is NULL, NULL + 1 stays NULL, and concatenating DBNull with ""
    ''' yields an empty string.
    ''' </summary>
    Public Function SetProductsID() As String

        Dim DL As New DataLib
        Dim DT As DataTable = Nothing

        Try

            Dim SQL As String

            SQL = "SELECT max(ProductID) + 1 AS Total FROM [Products] "

            DT = DL.GetDataTable(SQL)

            Return Trim((DT.Rows(0)("Total") & ""))

        Catch ex As Exception

            Throw New Exception("classProducts::SetProducts::Error occured." & ex.Message, ex)

        Finally

            If Not DT Is Nothing Then DT.Dispose()

        End Try

    End Function

#Region " Event Fields "

    ''' <summary>
    ''' There is one event per property, with none for snapshot_time. Each setter raises its event
    ''' with Me as sender and empty EventArgs.
    ''' </summary>
    Public Event CategoryID_Changed As EventHandler
    Public Event Discontinued_Changed As EventHandler
    Public Event ReorderLevel_Changed As EventHandler
    Public Event ProductName_Changed As EventHandler
    Public Event UnitsOnOrder_Changed As EventHandler
    Public Event SupplierID_Changed As EventHandler
    Public Event ProductID_Changed As EventHandler
    Public Event UnitsInStock_Changed As EventHandler
    Public Event QuantityPerUnit_Changed As EventHandler
    Public Event UnitPrice_Changed As EventHandler

#End Region

#Region " Property Methods "

    ''' <summary>
    ''' Setters store the value without comparing it to the old one, so assigning the same value
    ''' still raises the event.
    ''' </summary>
    Property ProductID() As Long
        Get
            Return m_ProductID
        End Get
        Set(ByVal Value As Long)
            m_ProductID = Value
            RaiseEvent ProductID_Changed(Me, New EventArgs)
        End Set
    End Property
    Property ProductName() As String
        Get
            Return m_ProductName
        End Get
        Set(ByVal Value As String)
            m_ProductName = Value
            RaiseEvent ProductName_Changed(Me, New EventArgs)
        End Set
    End Property
    Property SupplierID() As Long
        Get
            Return m_SupplierID
        End Get
        Set(ByVal Value As Long)
            m_SupplierID = Value
            RaiseEvent SupplierID_Changed(Me, New EventArgs)
        End Set
    End Property
    Property CategoryID() As Long
        Get
            Return m_CategoryID
        End Get
        Set(ByVal Value As Long)
            m_CategoryID = Value
            RaiseEvent CategoryID_Changed(Me, New EventArgs)
        End Set
    End Property
    Property QuantityPerUnit() As String
        Get
            Return m_QuantityPerUnit
        End Get
        Set(ByVal Value As String)
            m_QuantityPerUnit = Value
            RaiseEvent QuantityPerUnit_Changed(Me, New EventArgs)
        End Set
    End Property
    Property UnitPrice() As Decimal
        Get
            Return m_UnitPrice
        End Get
        Set(ByVal Value As Decimal)
            m_UnitPrice = Value
            RaiseEvent UnitPrice_Changed(Me, New EventArgs)
        End Set
    End Property
    Property UnitsInStock() As Long
        Get
            Return m_UnitsInStock
        End Get
        Set(ByVal Value As Long)
            m_UnitsInStock = Value
            RaiseEvent UnitsInStock_Changed(Me, New EventArgs)
        End Set
    End Property
    Property UnitsOnOrder() As Long
        Get
            Return m_UnitsOnOrder
        End Get
        Set(ByVal Value As Long)
            m_UnitsOnOrder = Value
            RaiseEvent UnitsOnOrder_Changed(Me, New EventArgs)
        End Set
    End Property
    Property ReorderLevel() As Long
        Get
            Return m_ReorderLevel
        End Get
        Set(ByVal Value As Long)
            m_ReorderLevel = Value
            RaiseEvent ReorderLevel_Changed(Me, New EventArgs)
        End Set
    End Property
    Property Discontinued() As Boolean
        Get
            Return m_Discontinued
        End Get
        Set(ByVal Value As Boolean)
            m_Discontinued = Value
            RaiseEvent Discontinued_Changed(Me, New EventArgs)
        End Set
    End Property

#End Region

End Class
