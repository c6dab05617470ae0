Option Compare Text

Partial Public Class CodeGen


#Region "Web Form Procedures"
	''' <summary>
	''' Builds the whole server script for a web form as one string. Table and column names have
	''' spaces replaced by underscores wherever they become identifiers.
	''' </summary>
	Private Function GetWebUI_ASPX_VB_Procs(ByVal myTable As DataTable, ByVal strTName As String, ByVal boolConfig As Boolean, ByVal strProj As String, ByVal colPrimaryKey As DataColumn) As String
		Dim strTPurrs As String
		Try
			If boolConfig = False Then

			End If

			' strTPurrs starts as Nothing, and concatenating with Nothing yields just the added
			' text.
			strTPurrs = strTPurrs & vbCrLf & "<%@ Page Language=""VB"" %>"
			strTPurrs = strTPurrs & vbCrLf & "<script runat=""server"">"
			strTPurrs += vbCrLf + Get_Module_Comment_Header(strProj, "Code Module for Webform " & Replace(strTName, " ", "_"))
			strTPurrs += vbCrLf + "    Private strKeyValue As String"
			' The raw column name is used here, but spaces are replaced in control and member
			' names.
			strTPurrs += vbCrLf + "    Public strKeyName As String = """ + colPrimaryKey.ColumnName + """"
			strTPurrs += vbCrLf + "    Public strKeyType As String = """ + colPrimaryKey.DataType.Name + """"
			strTPurrs += vbCrLf + "    Public strEntity As String = ""[" + strTName + "]"""

			strTPurrs = strTPurrs & vbCrLf & GetMembers(myTable, strTName, False)
			strTPurrs = strTPurrs & vbCrLf & vbCrLf & GetSecurity_Functions()
			strTPurrs = strTPurrs & vbCrLf & vbCrLf & GetTheInsert(myTable, strTName, DBType)
			strTPurrs = strTPurrs & vbCrLf & vbCrLf & GetTheUpdate(myTable, strTName, colPrimaryKey, DBType)
			strTPurrs = strTPurrs & vbCrLf & vbCrLf & GetRecord(myTable, strTName, colPrimaryKey, DBType)
			strTPurrs = strTPurrs & vbCrLf & vbCrLf & GetEntityID(myTable, strTName, colPrimaryKey)
			strTPurrs = strTPurrs & vbCrLf & GetWin_CommonBas_Code()

			Dim dcTable As DataColumn

			' Option Compare Text makes these comparisons case-insensitive, so "datetime" and
			' "Datetime" match the same names, and a DateTime key matches too. Any type name
			' listed here gives the key a String property, and any other gives it a Long one.
			If colPrimaryKey.DataType.Name = "String" Or colPrimaryKey.DataType.Name = "Text" Or colPrimaryKey.DataType.Name = "Memo" Or colPrimaryKey.DataType.Name = "HyperLink" Or colPrimaryKey.DataType.Name = "Guid" Or colPrimaryKey.DataType.Name = "Char" Or colPrimaryKey.DataType.Name = "datetime" Or colPrimaryKey.DataType.Name = "Date/Time" Or colPrimaryKey.DataType.Name = "Date" Or colPrimaryKey.DataType.Name = "Time" Or colPrimaryKey.DataType.Name = "Datetime" Or colPrimaryKey.DataType.Name = "Date/Time" Or colPrimaryKey.DataType.Name = "Date" Or colPrimaryKey.DataType.Name = "Time" Or colPrimaryKey.DataType.Name = "datetime" Or colPrimaryKey.DataType.Name = "Date/Time" Or colPrimaryKey.DataType.Name = "Date" Or colPrimaryKey.DataType.Name = "Time" Or colPrimaryKey.DataType.Name = "Datetime" Then
				strTPurrs += vbCrLf + "    Public Property KeyValue() As String"
			Else
				strTPurrs += vbCrLf + "    Public Property KeyValue() As Long"
			End If

			strTPurrs += vbCrLf + "        '"
			strTPurrs += vbCrLf + "        '   Sets the new record to be displayed by the form"
			strTPurrs += vbCrLf + "        '"
			strTPurrs += vbCrLf + "        Get"
			strTPurrs += vbCrLf + "            KeyValue = strKeyValue"
			strTPurrs += vbCrLf + "        End Get"
			' This list must stay the same as the one above it, so that the setter's parameter
			' type matches the property type written earlier.
			If colPrimaryKey.DataType.Name = "String" Or colPrimaryKey.DataType.Name = "Text" Or colPrimaryKey.DataType.Name = "Memo" Or colPrimaryKey.DataType.Name = "HyperLink" Or colPrimaryKey.DataType.Name = "Guid" Or colPrimaryKey.DataType.Name = "Char" Or colPrimaryKey.DataType.Name = "datetime" Or colPrimaryKey.DataType.Name = "Date/Time" Or colPrimaryKey.DataType.Name = "Date" Or colPrimaryKey.DataType.Name = "Time" Or colPrimaryKey.DataType.Name = "Datetime" Or colPrimaryKey.DataType.Name = "Date/Time" Or colPrimaryKey.DataType.Name = "Date" Or colPrimaryKey.DataType.Name = "Time" Or colPrimaryKey.DataType.Name = "datetime" Or colPrimaryKey.DataType.Name = "Date/Time" Or colPrimaryKey.DataType.Name = "Date" Or colPrimaryKey.DataType.Name = "Time" Or colPrimaryKey.DataType.Name = "Datetime" Then
				strTPurrs += vbCrLf + "        Set(ByVal Value As String)"
			Else
				strTPurrs += vbCrLf + "        Set(ByVal Value As Long)"
			End If
			strTPurrs += vbCrLf + "            strKeyValue = Value"
			' The setter stores the key, copies it to the member named after the key column, and
			' then reloads the form through GetRecord().
			strTPurrs += vbCrLf + "            " & Replace(colPrimaryKey.ColumnName, " ", "_") & " = strKeyValue"
			strTPurrs += vbCrLf + "            GetRecord()"
			strTPurrs += vbCrLf + "        End Set"
			strTPurrs += vbCrLf + "    End Property"
			strTPurrs += vbCrLf + "    Sub Bind_Controls()"
			strTPurrs += vbCrLf + "        Try"
			strTPurrs += vbCrLf + ""
			strTPurrs += vbCrLf + "            Dim ctl As Control"
			strTPurrs += vbCrLf + "            For Each ctl In Controls"
			strTPurrs += vbCrLf + "                ctl.DataBindings.Clear()"
			strTPurrs += vbCrLf + "            Next"
			strTPurrs += vbCrLf + ""
			For Each dcTable In myTable.Columns
				' DateTime, Guid and Char columns are bound as text. Double is bound as "money"
				' below, and any type not named falls through to "long".
				If dcTable.DataType.Name = "String" Or dcTable.DataType.Name = "Guid" Or dcTable.DataType.Name = "Char" Or dcTable.DataType.Name = "DateTime" Then
					strTPurrs += vbCrLf + "            SetFieldBindings(txt" & Replace(dcTable.ColumnName, " ", "_") & ", me, """ & Replace(dcTable.ColumnName, " ", "_") & """, """ & Replace(dcTable.ColumnName, " ", "_") & """, ""text"")"
				ElseIf dcTable.DataType.Name = "money" Or dcTable.DataType.Name = "currency" Then
					strTPurrs += vbCrLf + "            SetFieldBindings(txt" & Replace(dcTable.ColumnName, " ", "_") & ", me, """ & Replace(dcTable.ColumnName, " ", "_") & """, """ & Replace(dcTable.ColumnName, " ", "_") & """, ""money"")"
				ElseIf dcTable.DataType.Name = "Double" Then
					strTPurrs += vbCrLf + "            SetFieldBindings(txt" & Replace(dcTable.ColumnName, " ", "_") & ", me, """ & Replace(dcTable.ColumnName, " ", "_") & """, """ & Replace(dcTable.ColumnName, " ", "_") & """, ""money"")"
				ElseIf dcTable.DataType.Name = "Boolean" Or dcTable.DataType.Name = "Bit" Then
					strTPurrs += vbCrLf + "            SetFieldBindings(chk" & Replace(dcTable.ColumnName, " ", "_") & ", me, """ & Replace(dcTable.ColumnName, " ", "_") & """, """ & Replace(dcTable.ColumnName, " ", "_") & """, ""boolean"")"
				Else
					strTPurrs += vbCrLf + "            SetFieldBindings(txt" & Replace(dcTable.ColumnName, " ", "_") & ", me, """ & Replace(dcTable.ColumnName, " ", "_") & """, """ & Replace(dcTable.ColumnName, " ", "_") & """, ""long"")"
				End If
			Next
			strTPurrs += vbCrLf + ""
			strTPurrs += vbCrLf + "        Catch ex As Exception"
			strTPurrs += vbCrLf + "            UIErrorMessage(Me, ex, """ & strTName & "_Bind_Controls_Click"")"
			strTPurrs += vbCrLf + "        Finally"
			strTPurrs += vbCrLf + "            Cursor.Current = Cursors.Default"
			strTPurrs += vbCrLf + "        End Try"
			strTPurrs += vbCrLf + ""
			strTPurrs += vbCrLf + "    End Sub"

			strTPurrs += vbCrLf + vbTab & "Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load"
			strTPurrs += vbCrLf + vbTab & vbTab & "'Put user code to initialize the page here"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & "Try"
			strTPurrs += vbCrLf + vbTab & vbTab & "    Bind_Controls()"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & "Catch ex As Exception"
			' The exception text is URL-encoded because it goes into the message page's query
			' string.
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & "Response.Redirect(""message.aspx?message="" & Server.UrlEncode(ex.Source & "" --> "" & ex.ToString & vbCrLf & ""Record not Found""))"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & "End Try"
			strTPurrs += vbCrLf + vbTab & "End Sub"
			strTPurrs += vbCrLf + vbTab & "Sub SaveData()"
			strTPurrs += vbCrLf + vbTab
			strTPurrs += vbCrLf + vbTab & vbTab & "Try"

			' The status text is cleared first, so a failed save does not leave an earlier success
			' message showing.
			strTPurrs += vbCrLf + "txtCODEGen_Status.text =""" + """"
			For Each dcTable In myTable.Columns
				If dcTable.DataType.Name = "Boolean" Or dcTable.DataType.Name = "Bit" Then
					strTPurrs += vbCrLf + vbTab & vbTab & Replace(dcTable.ColumnName, " ", "_") & " = chk" & Replace(dcTable.ColumnName, " ", "_") & ".Checked"
				ElseIf dcTable.DataType.Name = "String" Or dcTable.DataType.Name = "Guid" Or dcTable.DataType.Name = "Char" Or dcTable.DataType.Name = "DateTime" Then
					strTPurrs += vbCrLf + vbTab & vbTab & Replace(dcTable.ColumnName, " ", "_") & " = txt" & Replace(dcTable.ColumnName, " ", "_") & ".Text"
				Else
					' For columns that are neither text nor boolean, an empty box is saved as 0,
					' not as an empty value.
					strTPurrs += vbCrLf + vbTab & vbTab & Replace(dcTable.ColumnName, " ", "_") & " = IIf(txt" & Replace(dcTable.ColumnName, " ", "_") & ".Text = """", 0, " & "txt" & Replace(dcTable.ColumnName, " ", "_") & ".Text)"
				End If
			Next
			' A non-empty hidden key selects an update. LoadFields fills txtHKey after each save,
			' so saves after the first update the same record.
			strTPurrs += vbCrLf + vbTab & vbTab & "If Len(txtHKey.Text) > 0 Then"
			strTPurrs += vbCrLf + vbTab & vbTab & "UpdateRecord()"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & "Else"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & "my" & Replace(strTName, " ", "_") & ".InsertRecord()"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & "End If"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & "'"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "'" & vbTab & "If successfull then lets load the record from DB"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "'"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "txtCODEGen_Status.Text = ""Record saved successfully!"""
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "GetRecord()"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "LoadFields(my" & Replace(strTName, " ", "_") & ")"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & "Catch ex As Exception"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "Response.Redirect(""message.aspx?message="" & Server.UrlEncode(ex.Source & "" --> "" & ex.ToString))"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & "Finally"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "my" & Replace(strTName, " ", "_") & "= Nothing"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & "End Try"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & "End Sub"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & "Function LoadFields(ByVal my" & Replace(strTName, " ", "_") & " As Object)"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & "txtHKey.Text() = " & Replace(colPrimaryKey.ColumnName, " ", "_")
			For Each dcTable In myTable.Columns
				strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & "txt" & Replace(dcTable.ColumnName, " ", "_") & ".Text = my" & Replace(strTName, " ", "_") & "." & Replace(dcTable.ColumnName, " ", "_")
			Next
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & "txtCODEGen_Status.Text = txtCODEGen_Status.Text & vbCrLf & ""Record reference #: "" & txtHKey.Text()"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & "End Function"
			strTPurrs += vbCrLf
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & "Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & "SaveData()"
			strTPurrs += vbCrLf + vbTab & vbTab & vbTab & vbTab & "End Sub"
			strTPurrs += vbCrLf + "</script>"

		Catch ex As Exception
			' On failure the error is shown, and the text built so far is still returned, so the
			' caller can get a partial script.
			ShowError(ex, "GetWebUI_ASPX_VB_Procs")
		End Try

		Return strTPurrs
	End Function

	''' <summary>
	''' Writes a Set&lt;table&gt;ID function that returns the next numeric key as a string. The SQL
	''' uses the raw table name inside brackets, while the function name has spaces replaced by
	''' underscores.
	''' </summary>
	Private Function GetEntityID(ByVal myTable As DataTable, ByVal strTName As String, ByVal colPrimaryKey As DataColumn) As String
		Dim strTPurrs As String
		Try
			strTPurrs = strTPurrs & vbCrLf & "      Public Function Set" & Replace(strTName, " ", "_") & "ID() As String"
			strTPurrs = strTPurrs & vbCrLf & vbTab & "        Dim SQL As String"
			strTPurrs = strTPurrs & vbCrLf & vbTab & "        Dim myTable As DataTable"
			strTPurrs = strTPurrs & vbCrLf & vbTab & "        Dim myDataLib As New DataLib()"
			strTPurrs = strTPurrs & vbCrLf & ""
			strTPurrs = strTPurrs & vbCrLf & ""
			strTPurrs = strTPurrs & vbCrLf & vbTab & "        Try"
			' The generated SQL returns the highest key plus one, in a form that Jet and SQL Server
			' both run. For example, keys 7 and 12 give 13. A key that is not numeric makes the
			' addition fail in the database, and that error is rethrown below.
			strTPurrs = strTPurrs & vbCrLf & vbTab & vbTab & "        SQL = ""SELECT max([" & colPrimaryKey.ColumnName & "]) + 1 AS Total FROM [" & strTName & "] """
			strTPurrs = strTPurrs & vbCrLf & vbTab & vbTab & "        myTable = myDataLib.GetDataTable(SQL)"
			' On an empty table MAX returns NULL and NULL + 1 stays NULL, so the DBNull & ""
			' concatenation returns an empty string, not "1".
			strTPurrs = strTPurrs & vbCrLf & vbTab & vbTab & "        Set" & Replace(strTName, " ", "_") & "ID =  Trim(CStr(myTable.Rows(0).Item(""Total"") & """"))"
			strTPurrs = strTPurrs & vbCrLf & vbTab & "        Catch ex As Exception"
			strTPurrs = strTPurrs & vbCrLf & ""
			strTPurrs = strTPurrs & vbCrLf & vbTab & vbTab & "    ' // some error occured. Bubble it to caller and encapsulate Exception object"
			' The original exception is kept as InnerException, and its message is added to the
			' new one.
			strTPurrs = strTPurrs & vbCrLf & vbTab & vbTab & "    Throw New Exception(""class" & strTName & "::Set" & strTName & "::Error occured."" & ex.message, ex)"
			strTPurrs = strTPurrs & vbCrLf & ""
			strTPurrs = strTPurrs & vbCrLf & vbTab & "        Finally"
			strTPurrs = strTPurrs & vbCrLf & vbTab & vbTab & "    If Not myTable Is Nothing Then myTable.Dispose()"
			strTPurrs = strTPurrs & vbCrLf & vbTab & "        End Try"
			strTPurrs = strTPurrs & vbCrLf & ""
			strTPurrs = strTPurrs & vbCrLf & "      End Function"
		Catch ex As Exception
			ShowError(ex, "GetEntityID")
		End Try
		Return strTPurrs
	End Function
#End Region 'WEB  FORM PROCEDURES

End Class
