' Holds one row of the Suppliers table in private fields exposed through properties that raise a
' change event on every set, and moves that row to and from the database through DataLib by
' building SQL text. GetRecord fills the fields for the current SupplierID, InsertRecord writes
' them as a new row and stores the returned identity in SupplierID, and UpdateRecord and
' DeleteRecord target the row whose key is SupplierID. Each data method creates its own DataLib,
' and any failure is rethrown with the method name prefixed to the inner message.
Option Explicit On 

Imports System.Data.SqlClient


Public Class clsSuppliers
	''' <summary>
	''' Defaults of 0 and empty strings are what InsertRecord writes for any property the caller
	''' never set.
	''' </summary>
	Private m_SupplierID As Long = 0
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
	Private m_HomePage As String = ""
	''' <summary>
	''' Filled only by GetRecord with the database's current time, converted to text.
	''' </summary>
	Private snapshot_time As String

	''' <summary>
	''' Each event is raised by its matching property setter after the field is assigned, even when
	''' the new value equals the old one.
	''' </summary>
	Public Event Fax_Changed As System.EventHandler
	Public Event CompanyName_Changed As System.EventHandler
	Public Event ContactName_Changed As System.EventHandler
	Public Event ContactTitle_Changed As System.EventHandler
	Public Event SupplierID_Changed As System.EventHandler
	Public Event Address_Changed As System.EventHandler
	Public Event HomePage_Changed As System.EventHandler
	Public Event City_Changed As System.EventHandler
	Public Event Region_Changed As System.EventHandler
	Public Event PostalCode_Changed As System.EventHandler
	Public Event Country_Changed As System.EventHandler
	Public Event Phone_Changed As System.EventHandler
	''' <summary>
	''' Setting this also happens inside InsertRecord and GetRecord, so SupplierID_Changed fires on
	''' those calls too.
	''' </summary>
	Public Property SupplierID() As Long
	Get
		Return (m_SupplierID)
	End Get
	Set(ByVal Value As Long)
		m_SupplierID = Value
		RaiseEvent SupplierID_Changed(Me, New System.EventArgs)
	End Set
	End Property
	Public Property CompanyName() As String
	Get
		Return (m_CompanyName)
	End Get
	Set(ByVal Value As String)
		m_CompanyName = Value
		RaiseEvent CompanyName_Changed(Me, New System.EventArgs)
	End Set
	End Property
	Public Property ContactName() As String
	Get
		Return (m_ContactName)
	End Get
	Set(ByVal Value As String)
		m_ContactName = Value
		RaiseEvent ContactName_Changed(Me, New System.EventArgs)
	End Set
	End Property
	Public Property ContactTitle() As String
	Get
		Return (m_ContactTitle)
	End Get
	Set(ByVal Value As String)
		m_ContactTitle = Value
		RaiseEvent ContactTitle_Changed(Me, New System.EventArgs)
	End Set
	End Property
	Public Property Address() As String
	Get
		Return (m_Address)
	End Get
	Set(ByVal Value As String)
		m_Address = Value
		RaiseEvent Address_Changed(Me, New System.EventArgs)
	End Set
	End Property
	Public Property City() As String
	Get
		Return (m_City)
	End Get
	Set(ByVal Value As String)
		m_City = Value
		RaiseEvent City_Changed(Me, New System.EventArgs)
	End Set
	End Property
	Public Property Region() As String
	Get
		Return (m_Region)
	End Get
	Set(ByVal Value As String)
		m_Region = Value
		RaiseEvent Region_Changed(Me, New System.EventArgs)
	End Set
	End Property
	Public Property PostalCode() As String
	Get
		Return (m_PostalCode)
	End Get
	Set(ByVal Value As String)
		m_PostalCode = Value
		RaiseEvent PostalCode_Changed(Me, New System.EventArgs)
	End Set
	End Property
	Public Property Country() As String
	Get
		Return (m_Country)
	End Get
	Set(ByVal Value As String)
		m_Country = Value
		RaiseEvent Country_Changed(Me, New System.EventArgs)
	End Set
	End Property
	Public Property Phone() As String
	Get
		Return (m_Phone)
	End Get
	Set(ByVal Value As String)
		m_Phone = Value
		RaiseEvent Phone_Changed(Me, New System.EventArgs)
	End Set
	End Property
	Public Property Fax() As String
	Get
		Return (m_Fax)
	End Get
	Set(ByVal Value As String)
		m_Fax = Value
		RaiseEvent Fax_Changed(Me, New System.EventArgs)
	End Set
	End Property
	Public Property HomePage() As String
	Get
		Return (m_HomePage)
	End Get
	Set(ByVal Value As String)
		m_HomePage = Value
		RaiseEvent HomePage_Changed(Me, New System.EventArgs)
	End Set
	End Property
	''' <summary>
	''' Encodes the text as ASCII, hashes those bytes with SHA-1, and returns the 20 digest bytes
	''' decoded back through the same ASCII encoding rather than as hex.
	''' </summary>
	Public Function GetSHA1(ByVal ClearText As String) As String
	Dim Enc As System.Text.ASCIIEncoding
	Dim Data() As Byte
	Dim Result() As Byte
	Dim SHA1 As System.Security.Cryptography.SHA1CryptoServiceProvider

	  Enc = New System.Text.ASCIIEncoding()
	  Data = Enc.GetBytes(ClearText)

	  SHA1 = New System.Security.Cryptography.SHA1CryptoServiceProvider()
	  Result = SHA1.ComputeHash(Data)

	  Return (Enc.GetString(Result))
	End Function

	Public Function QuareRixEncrypt(ByRef Text_ As String) As String
		Dim key As String
		Dim keylen As Long
		Dim XOR_Complete As Object
	  Dim i As Long
	  key = ""
	  keylen = Len(key)
	  For i = 1 To Len(Text_)
		  XOR_Complete = Asc(Mid(key, (i Mod keylen) - (keylen * ((i Mod keylen) = 0)), 1))
		  Mid(Text_, i, 1) = Chr(Asc(Mid(Text_, i, 1)) Xor XOR_Complete)
	  Next i
	  Return (Text_)
	End Function
	
	''' <summary>
	''' Doubles each single quote so that a value like O'Brien becomes O''Brien and stays inside its
	''' quoted SQL literal.
	''' </summary>
	Private Function FixSQL(ByVal strIn As String) As String
		Return Replace(strIn, "'", "''")
	End Function
	''' <summary>
	''' Adds the current field values as a new Suppliers row; SupplierID is left out of the column
	''' list and read back from the database afterwards.
	''' </summary>
	Public Sub InsertRecord()
		Dim oDataLib As New DataLib
		Dim strSQL As String
		
		Try
			'// Build INSERT SQL Statement
			strSQL = "INSERT INTO [Suppliers] ("
				strSQL = strSQL & "CompanyName,"
			strSQL = strSQL & "ContactName,"
			strSQL = strSQL & "ContactTitle,"
			strSQL = strSQL & "Address,"
			strSQL = strSQL & "City,"
			strSQL = strSQL & "Region,"
			strSQL = strSQL & "PostalCode,"
			strSQL = strSQL & "Country,"
			strSQL = strSQL & "Phone,"
			strSQL = strSQL & "Fax,"
			strSQL = strSQL & "HomePage)"
			' Uses INSERT ... SELECT with literal values and no FROM clause, so exactly one row is
			' produced from the eleven quoted strings.
			strSQL = strSQL & " SELECT "
			strSQL = strSQL & "'" & FixSQL(m_CompanyName) & "',"
			strSQL = strSQL & "'" & FixSQL(m_ContactName) & "',"
			strSQL = strSQL & "'" & FixSQL(m_ContactTitle) & "',"
			strSQL = strSQL & "'" & FixSQL(m_Address) & "',"
			strSQL = strSQL & "'" & FixSQL(m_City) & "',"
			strSQL = strSQL & "'" & FixSQL(m_Region) & "',"
			strSQL = strSQL & "'" & FixSQL(m_PostalCode) & "',"
			strSQL = strSQL & "'" & FixSQL(m_Country) & "',"
			strSQL = strSQL & "'" & FixSQL(m_Phone) & "',"
			strSQL = strSQL & "'" & FixSQL(m_Fax) & "',"
			strSQL = strSQL & "'" & FixSQL(m_HomePage) & "'"
			'//
			Call oDataLib.ExecuteSQL(strSQL)
			' Assigning through the property rather than the field raises SupplierID_Changed with
			' the new key.
			SupplierID = oDataLib.GetSQLCommand("SELECT @@IDENTITY").ExecuteScalar()
			'//
			'//             
		Catch exError As Exception
			'// Handle error
			Throw New Exception("classSuppliers::InsertRecord::Error occured." & exError.Message, exError)
			'//
		End Try
		'//
		
	End Sub
	''' <summary>
	''' Writes every non-key field back to the row matching SupplierID, overwriting all eleven
	''' columns even if only one property changed.
	''' </summary>
	Public Sub UpdateRecord()
		Dim oDataLib As New DataLib
		Dim strSQL As String   '// Will Hold SQL Statement   
		'//
		Try
			'// Create SQL Statement
			strSQL = "UPDATE [Suppliers] SET "
			
			strSQL = strSQL & "CompanyName = '" & FixSQL(m_CompanyName) & "',"
			strSQL = strSQL & "ContactName = '" & FixSQL(m_ContactName) & "',"
			strSQL = strSQL & "ContactTitle = '" & FixSQL(m_ContactTitle) & "',"
			strSQL = strSQL & "Address = '" & FixSQL(m_Address) & "',"
			strSQL = strSQL & "City = '" & FixSQL(m_City) & "',"
			strSQL = strSQL & "Region = '" & FixSQL(m_Region) & "',"
			strSQL = strSQL & "PostalCode = '" & FixSQL(m_PostalCode) & "',"
			strSQL = strSQL & "Country = '" & FixSQL(m_Country) & "',"
			strSQL = strSQL & "Phone = '" & FixSQL(m_Phone) & "',"
			strSQL = strSQL & "Fax = '" & FixSQL(m_Fax) & "',"
			strSQL = strSQL & "HomePage = '" & FixSQL(m_HomePage) & "'"
			' The key is a Long concatenated without quotes, so SupplierID 7 gives the clause
			' WHERE SupplierID = 7.
			strSQL = strSQL & " WHERE SupplierID = " & SupplierID & ""
			'//
			Call oDataLib.ExecuteSQL(strSQL)
			'//
		Catch exError As Exception
			'// Handle error
			Throw New Exception("classSuppliers::UpdateRecord::Error occured." & exError.Message, exError)
			'//
		Finally
		End Try
		'//
		
	End Sub
	''' <summary>
	''' Removes the row whose key equals m_SupplierID, so SupplierID must be set or loaded before
	''' this is called.
	''' </summary>
	Public Sub DeleteRecord()
		Dim oDataLib As New DataLib
		Dim strSQL As String
		
		Try
			'// Build DELETE SQL Statement
			strSQL = "DELETE FROM  [Suppliers]"
			strSQL = strSQL & " WHERE  SupplierID = " & m_SupplierID & ""
			'//
			Call oDataLib.ExecuteSQL(strSQL)
			'//
		Catch exError As Exception
			'// Handle error
			Throw New Exception("classSuppliers::DeleteRecord::Error occured." & exError.Message, exError)
			'//
		Finally
		End Try
		'//
	
	End Sub
	''' <summary>
	''' Returns every Suppliers row; an empty table is treated as an error instead of returning zero
	''' rows.
	''' </summary>
	Public Function GetAllInDataTable() As DataTable
		Dim oDataLib As New DataLib
		Dim dt As DataTable
		Dim strSQL As String
		
		Try
			'// Get SQL Statement
			strSQL = "SELECT * FROM [Suppliers] "
			'//
			dt = oDataLib.GetDataTable(strSQL)
			'//
			If dt.Rows.Count < 1 Then
				'// Record Not Found
				Throw New Exception("Record(s) not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, New Exception)
				'//
			End If
			'//
			Return (dt)
		Catch exError As Exception
			'// Handle error   
			Throw New Exception("classSuppliers::GetAllInDataTable::Error occured." & exError.Message, exError)
			'//
		Finally
			' Releases only this local reference; the DataTable already returned to the caller is
			' not affected.
			oDataLib = Nothing
		End Try
	End Function
	''' <summary>
	''' Loads the row for the current SupplierID into the properties, so SupplierID must be set
	''' first.
	''' </summary>
	Public Sub GetRecord()
		Dim oDataLib As New DataLib
		Dim strSQL As String
		Dim dtGetRecord As DataTable
		'//
		Try
			'// Get SQL Statement
			strSQL = "SELECT *, Now() AS snapshot_time FROM "
			strSQL = strSQL & "[Suppliers] "
			strSQL = strSQL & "WHERE SupplierID = " & SupplierID & ""
			'//
			dtGetRecord = oDataLib.GetDataTable(strSQL)
			'//
			If dtGetRecord.Rows.Count < 1 Then
				'// Record Not Found
				Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, New Exception)
				'//
			End If
			'// Set Internal snapshot_time
			snapshot_time = dtGetRecord.Rows(0).Item("snapshot_time") & ""
			'//
			'// Copy Data
			SupplierID = IIf(IsDBNull(dtGetRecord.Rows(0).Item("SupplierID")), 0, dtGetRecord.Rows(0).Item("SupplierID"))
			' For a DBNull column, ToString yields an empty string, so null text columns load as
			' "" instead of failing; each property set raises its own change event in this order.
			CompanyName = dtGetRecord.Rows(0).Item("CompanyName").ToString() & ""
			ContactName = dtGetRecord.Rows(0).Item("ContactName").ToString() & ""
			ContactTitle = dtGetRecord.Rows(0).Item("ContactTitle").ToString() & ""
			Address = dtGetRecord.Rows(0).Item("Address").ToString() & ""
			City = dtGetRecord.Rows(0).Item("City").ToString() & ""
			Region = dtGetRecord.Rows(0).Item("Region").ToString() & ""
			PostalCode = dtGetRecord.Rows(0).Item("PostalCode").ToString() & ""
			Country = dtGetRecord.Rows(0).Item("Country").ToString() & ""
			Phone = dtGetRecord.Rows(0).Item("Phone").ToString() & ""
			Fax = dtGetRecord.Rows(0).Item("Fax").ToString() & ""
			HomePage = dtGetRecord.Rows(0).Item("HomePage").ToString() & ""
			'//
		Catch exError As Exception
			'// Handle error   
			Throw New Exception("clsSuppliers::GetRecord::Error occured." & exError.Message, exError)
			'//
		Finally
			' dtGetRecord stays Nothing when GetDataTable throws, and the check skips Dispose in
			' that case.
			If Not dtGetRecord Is Nothing Then dtGetRecord.Dispose()
		End Try
		'//
	End Sub
	''' <summary>
	''' Returns one more than the highest existing SupplierID as trimmed text, for example "30" when
	''' the highest is 29, without assigning it to SupplierID.
	''' </summary>
	Public Function SetSuppliersID() As String
		Dim oDataLib As New DataLib
		Dim strSQL As String
		Dim dtCheck As DataTable
		'//
		
		Try
			'// Get SQL Statement
			strSQL = "SELECT max(SupplierID) + 1 AS Total FROM [Suppliers] "
			'//
			dtCheck = oDataLib.GetDataTable(strSQL)
			'// Return Next Supplier ID
			Return (Trim(dtCheck.Rows(0).Item("Total") & ""))
			'//
		Catch exError As Exception
			'// Handle error   
			Throw New Exception("classSuppliers::SetSuppliers::Error occured." & exError.Message, exError)
			'//
		Finally
			' Guards the Dispose because dtCheck is Nothing when the query fails before
			' assignment.
			If Not dtCheck Is Nothing Then dtCheck.Dispose()
		End Try
		'//
	
	End Function
	
End Class
