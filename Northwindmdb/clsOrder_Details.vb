Imports System.Data.OleDb
Imports System.Text
Imports System.Security.Cryptography

''' <summary>
''' Maps one Order Details row, keyed by the pair OrderID and ProductID, to properties, and builds
''' the SQL that reads and writes it through DataLib.
''' </summary>
Public Class clsOrder_Details
	''' <summary>
	''' Backing fields used directly by the SQL builders; UnitPrice is Decimal and Discount is
	''' Double.
	''' </summary>
	Private m_OrderID As Long	=	0
	Private m_ProductID As Long	=	0
	Private m_UnitPrice As Decimal	=	0	
	Private m_Quantity As Long	=	0
	Private m_Discount As Double	=	0
	''' <summary>
	''' Set only by GetRecord to the database's Now() at the time of the read; nothing else here
	''' reads it.
	''' </summary>
	Private snapshot_time As String
	'' Events ''
	Public Event Quantity_Changed As EventHandler
	''' <summary>
	''' Raised by the matching setter on every assignment, including the loads done by GetRecord.
	''' </summary>
	Public Event UnitPrice_Changed As EventHandler
	Public Event ProductID_Changed As EventHandler
	Public Event OrderID_Changed As EventHandler
	Public Event Discount_Changed As EventHandler
	'' PK property OrderID
	Public Property OrderID() As Long
		Get
			Return m_OrderID
		End Get
		Set( Value As Long )
			m_OrderID = Value
			RaiseEvent OrderID_Changed( Me, New EventArgs() )
		End Set
	End Property
	'' Property ProductID
	Public Property ProductID() As Long
		Get
			Return m_ProductID
		End Get
		Set( Value As Long )
			m_ProductID = Value
			RaiseEvent ProductID_Changed( Me, New EventArgs() )
		End Set
	End Property
	'' Property UnitPrice
	Public Property UnitPrice() As Decimal
		Get
			Return m_UnitPrice
		End Get
		Set( Value As Decimal )
			m_UnitPrice = Value
			RaiseEvent UnitPrice_Changed( Me, New EventArgs() )
		End Set
	End Property
	'' Property Quantity
	Public Property Quantity() As Long
		Get
			Return m_Quantity
		End Get
		Set( Value As Long )
			m_Quantity = Value
			RaiseEvent Quantity_Changed( Me, New EventArgs() )
		End Set
	End Property
	'' Property Discount
	Public Property Discount() As Double
		Get
			Return m_Discount
		End Get
		Set( Value As Double )
			m_Discount = Value
			RaiseEvent Discount_Changed( Me, New EventArgs() )
		End Set
	End Property
	'' Common function used for SHA1 hashing
	Public Function GetSHA1(ClearText As String) As String
		Dim unicode As ASCIIEncoding
		Dim bytes As Byte()
		Dim sha As SHA1CryptoServiceProvider
		Dim hash As Byte()
		unicode = New ASCIIEncoding()
		bytes = unicode.GetBytes(ClearText)
		sha = New SHA1CryptoServiceProvider()
		hash = sha.ComputeHash(bytes)
		' The 20-byte digest is turned back into a 20-character string with the same ASCII
		' encoding.
		Return unicode.GetString(hash)
	End Function
	'' Common function used for basic encryption
	Public Function QuareRixEncrypt( ByRef Text_ As String ) As String
		' XORs each character of Text_ with a key character chosen by position, changing the ByRef
		' argument in place and returning it.
		Dim KeyChar_
		Dim KeyLen_ As Long
		Dim i_ As Long
		Dim Key_ As String
		Key_ = ""
		KeyLen_ = Len( Key_ )
		For  i_ = 1 To Len( Text_ )
			' For position i the key index is i Mod KeyLen_, or KeyLen_ when that is 0, because
			' True is -1 in VB; with a key length of 2, i = 1, 2, 3 map to 1, 2, 1.
			KeyChar_ = Asc( Mid(Key_, i_ Mod KeyLen_ - (KeyLen_ * (i_ Mod KeyLen_ = 0)), 1 ))
			Mid(Text_,i_, 1) = Chr(Asc(Mid(Text_,i_, 1)) Xor KeyChar_)
		Next
		QuareRixEncrypt = Text_
	End Function	
	'' used to prevent SQL injection
	Private Function FixSQL( strIn As String ) As String
		' For example, a'b becomes a''b.
		Return Replace(strIn,"'","''")
	End Function
	'' Insert Method 
	Public Sub InsertRecord()
		' Adds one Order Details row from the current fields; the caller supplies both key values,
		' since none is generated here.
		Dim objLib As New DataLib()
		Try
			Dim strSQL As String
			strSQL = "INSERT INTO [Order Details] ("
			strSQL = strSQL & "OrderID,"
			strSQL = strSQL & "ProductID,"
			strSQL = strSQL & "UnitPrice,"
			strSQL = strSQL & "Quantity,"
			strSQL = strSQL & "Discount)"
			strSQL = strSQL & " SELECT " 
			' Each number is converted to text and written as a quoted literal, leaving the
			' database to convert it to the column type.
			strSQL = strSQL & "'" & FixSQL(m_OrderID) & "',"
			strSQL = strSQL & "'" & FixSQL(m_ProductID) & "',"
			strSQL = strSQL & "'" & FixSQL(m_UnitPrice) & "',"
			strSQL = strSQL & "'" & FixSQL(m_Quantity) & "',"
			strSQL = strSQL & "'" & FixSQL(m_Discount) & "'"
			objLib.ExecuteSQL(strSQL)
		Catch ex As Exception
			Throw New Exception("classOrder Details::InsertRecord::Error occured." & ex.Message, ex)
		End Try
	End Sub
	'' Update Method
	Public Sub UpdateRecord()
		Dim objLib As New DataLib()
		Try
			Dim strSQL As String
			strSQL = "UPDATE [Order Details] SET "
			' The key columns are written back with their own current values, so this statement
			' can't move a row to a different key.
			strSQL = strSQL & "OrderID = " & m_OrderID & "  ,"
			strSQL = strSQL & "ProductID = " & m_ProductID & "  ,"
			' Invariant culture always uses '.' as the decimal separator, so a Discount of 0.05
			' becomes "Discount = 0.05" whatever the machine's regional settings.
			strSQL = strSQL & "UnitPrice = " & m_UnitPrice.ToString(Globalization.CultureInfo.InvariantCulture) & "  ,"
			strSQL = strSQL & "Quantity = " & m_Quantity & "  ,"
			strSQL = strSQL & "Discount = " & m_Discount.ToString(Globalization.CultureInfo.InvariantCulture) & "  "
			' Only the row matching both current OrderID and ProductID is changed; set both before
			' calling.
			strSQL = strSQL & " WHERE OrderID = " & OrderID & " AND ProductID = " & ProductID
			objLib.ExecuteSQL(strSQL)
		Catch ex As Exception
			Throw New Exception("classOrder Details::UpdateRecord::Error occured." & ex.Message, ex)
		Finally
		End Try
	End Sub	
	'' Delete Method
	Public Sub DeleteRecord()
		' Deletes at most the single row matching both key fields.
		Dim objLib As New DataLib()
		Try
			Dim strSQL As String
			strSQL = "DELETE FROM  [Order Details]"
			strSQL = strSQL & " WHERE  OrderID = " & m_OrderID & " AND ProductID = " & m_ProductID
			objLib.ExecuteSQL(strSQL)
		Catch ex As Exception
			Throw New Exception("classOrder Details::DeleteRecord::Error occured." & ex.Message, ex)
		Finally
		End Try
	End Sub
	'' GetAllInDataTable returns all records in DataTable
	Public Function GetAllInDataTable() As DataTable
		' Returns every Order Details row; an empty table is reported as an error.
		Dim objLib As New DataLib()
		Try
			Dim strSQL As String
			strSQL = "SELECT * FROM [Order Details] "
			Dim tbl As DataTable = objLib.GetDataTable(strSQL)
			' Thrown inside the Try, so the Catch wraps it again with the method prefix.
			If( tbl.Rows.Count < 1 ) Then
				Throw New Exception("Record(s) not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, New Exception())
			End If
			Return tbl
		Catch ex As Exception
			Throw New Exception("classOrder Details::GetAllInDataTable::Error occured." & ex.Message, ex)
		Finally
			objLib = Nothing
		End Try
	End Function
	'' Get data for single record
	Public Sub GetRecord()
		' Loads the row for the current OrderID and ProductID into the properties, raising each
		' _Changed event.
		Dim objLib As New DataLib()
		Dim tbl As DataTable
		Try
			Dim strSQL As String
			' Now() adds the read time as an extra column, stored in snapshot_time.
			strSQL = "SELECT *, Now() AS snapshot_time FROM [Order Details] WHERE OrderID = " & OrderID & " AND ProductID = " & ProductID

			tbl = objLib.GetDataTable(strSQL)
			If( tbl.Rows.Count < 1 ) Then
				Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, New Exception())
			End If
			snapshot_time  = tbl.Rows(0)("snapshot_time") & ""
			' Null columns become 0; the Object from IIf is converted to the property's type on
			' assignment.
			OrderID = IIf (IsDBNull(tbl.Rows(0)("OrderID")),0,tbl.Rows(0)("OrderID"))
			ProductID = IIf (IsDBNull(tbl.Rows(0)("ProductID")),0,tbl.Rows(0)("ProductID"))
			UnitPrice = IIf (IsDBNull(tbl.Rows(0)("UnitPrice")),0,tbl.Rows(0)("UnitPrice"))
			Quantity = IIf (IsDBNull(tbl.Rows(0)("Quantity")),0,tbl.Rows(0)("Quantity"))
			Discount = IIf (IsDBNull(tbl.Rows(0)("Discount")),0,tbl.Rows(0)("Discount"))
		Catch ex As Exception
			Throw New Exception("clsOrder Details::GetRecord::Error occured." & ex.Message, ex)
		Finally
			' tbl is Nothing if the query threw before assignment.
			If Not tbl Is Nothing Then tbl.Dispose()
		End Try
	End Sub
	'' Generates next seq number
	Public Function SetOrder_DetailsID() As String
		Dim objLib As New DataLib()
		Dim tbl As DataTable
		Try
			Dim strSQL As String
	   		' Returns the largest OrderID across all detail rows plus 1, e.g. "11078" when the
	   		' largest is 11077, as trimmed text; no field is set.
	   		strSQL = "SELECT max(OrderID) + 1 AS Total FROM [Order Details] "
			tbl = objLib.GetDataTable(strSQL)
			Return Trim(tbl.Rows(0)("Total") & "")
		Catch ex As Exception
			Throw New Exception("classOrder Details::SetOrder Details::Error occured." & ex.Message, ex)
		Finally
			If Not tbl Is Nothing Then tbl.Dispose()
		End Try
	End Function	
End Class
