' Builds, as text, the server-side script of an ASP.NET page and a key-generating function for one
' database table described by a DataTable. GetWebUI_ASPX_VB_Procs writes a page directive and
' script block, appends code returned by other generator methods of the class, then emits a
' KeyValue property, Bind_Controls, Page_Load, SaveData, LoadFields and a save-button handler.
' GetEntityID supplies one of those appended blocks. Column type names choose control prefixes and
' conversions, and spaces in names become underscores in generated identifiers but stay inside
' bracketed SQL names. Option Compare Text makes every string "=" comparison below ignore case.
Option Compare Text

Partial Public Class CodeGen


#Region "Web Form Procedures"
	''' <summary>
	''' Returns the full script text for the page of table strTName, with colPrimaryKey driving the
	''' key field, key property and record-reference members. If any step throws, the error is
	''' reported and whatever text was built up to that point is returned.
	''' </summary>
	Private Function GetWebUI_ASPX_VB_Procs(ByVal myTable As DataTable, ByVal strTName As String, ByVal boolConfig As Boolean, ByVal strProj As String, ByVal colPrimaryKey As DataColumn) As String
		Dim strWork As String
		Try
			If boolConfig = False Then

			End If

			' strWork starts as Nothing, and concatenating with Nothing yields just the added
			' text.
			strWork = strWork & vbCrLf & "<%@ Page Language=""VB"" %>"
			strWork = strWork & vbCrLf & "<script runat=""server"">"
			' The header text takes the table name with spaces replaced, so "Order Items" is
			' labelled Order_Items.
			strWork += vbCrLf + Get_Module_Comment_Header(strProj, "Code Module for Webform " & Replace(strTName, " ", "_"))
			strWork += vbCrLf + "    Private strKeyValue As String"
			' The generated fields hold the key column name, its .NET type name (for example
			' "Int32") and the table name in square brackets, so "Order Items" becomes "[Order
			' Items]".
			strWork += vbCrLf + "    Public strKeyName As String = """ + colPrimaryKey.ColumnName + """"
			strWork += vbCrLf + "    Public strKeyType As String = """ + colPrimaryKey.DataType.Name + """"
			strWork += vbCrLf + "    Public strEntity As String = ""[" + strTName + "]"""

			' Each helper returns its own block of generated code, which is appended in this
			' order. DBType comes from elsewhere in the class and is passed through unchanged to
			' the insert, update and record generators.
			strWork = strWork & vbCrLf & GetMembers(myTable, strTName, False)
			strWork = strWork & vbCrLf & vbCrLf & GetSecurity_Functions()
			strWork = strWork & vbCrLf & vbCrLf & GetTheInsert(myTable, strTName, DBType)
			strWork = strWork & vbCrLf & vbCrLf & GetTheUpdate(myTable, strTName, colPrimaryKey, DBType)
			strWork = strWork & vbCrLf & vbCrLf & GetRecord(myTable, strTName, colPrimaryKey, DBType)
			strWork = strWork & vbCrLf & vbCrLf & GetEntityID(myTable, strTName, colPrimaryKey)
			strWork = strWork & vbCrLf & GetWin_CommonBas_Code()

			Dim dcTable As DataColumn

			' Because comparison ignores case, the repeated date spellings are all covered by one
			' test each. A key whose type Name is String, Guid, Char or DateTime gets a String
			' property. Any other type, such as Int32, gets a Long property.
			If colPrimaryKey.DataType.Name = "String" Or colPrimaryKey.DataType.Name = "Text" Or colPrimaryKey.DataType.Name = "Memo" Or colPrimaryKey.DataType.Name = "HyperLink" Or colPrimaryKey.DataType.Name = "Guid" Or colPrimaryKey.DataType.Name = "Char" Or colPrimaryKey.DataType.Name = "datetime" Or colPrimaryKey.DataType.Name = "Date/Time" Or colPrimaryKey.DataType.Name = "Date" Or colPrimaryKey.DataType.Name = "Time" Or colPrimaryKey.DataType.Name = "Datetime" Or colPrimaryKey.DataType.Name = "Date/Time" Or colPrimaryKey.DataType.Name = "Date" Or colPrimaryKey.DataType.Name = "Time" Or colPrimaryKey.DataType.Name = "datetime" Or colPrimaryKey.DataType.Name = "Date/Time" Or colPrimaryKey.DataType.Name = "Date" Or colPrimaryKey.DataType.Name = "Time" Or colPrimaryKey.DataType.Name = "Datetime" Then
				strWork += vbCrLf + "    Public Property KeyValue() As String"
			Else
				strWork += vbCrLf + "    Public Property KeyValue() As Long"
			End If

			strWork += vbCrLf + "        '"
			strWork += vbCrLf + "        '   Sets the new record to be displayed by the form"
			strWork += vbCrLf + "        '"
			strWork += vbCrLf + "        Get"
			strWork += vbCrLf + "            KeyValue = strKeyValue"
			strWork += vbCrLf + "        End Get"
			' Must use the same test as the Get side so that the property type and the setter
			' parameter type agree.
			If colPrimaryKey.DataType.Name = "String" Or colPrimaryKey.DataType.Name = "Text" Or colPrimaryKey.DataType.Name = "Memo" Or colPrimaryKey.DataType.Name = "HyperLink" Or colPrimaryKey.DataType.Name = "Guid" Or colPrimaryKey.DataType.Name = "Char" Or colPrimaryKey.DataType.Name = "datetime" Or colPrimaryKey.DataType.Name = "Date/Time" Or colPrimaryKey.DataType.Name = "Date" Or colPrimaryKey.DataType.Name = "Time" Or colPrimaryKey.DataType.Name = "Datetime" Or colPrimaryKey.DataType.Name = "Date/Time" Or colPrimaryKey.DataType.Name = "Date" Or colPrimaryKey.DataType.Name = "Time" Or colPrimaryKey.DataType.Name = "datetime" Or colPrimaryKey.DataType.Name = "Date/Time" Or colPrimaryKey.DataType.Name = "Date" Or colPrimaryKey.DataType.Name = "Time" Or colPrimaryKey.DataType.Name = "Datetime" Then
				strWork += vbCrLf + "        Set(ByVal Value As String)"
			Else
				strWork += vbCrLf + "        Set(ByVal Value As Long)"
			End If
			strWork += vbCrLf + "            strKeyValue = Value"
			' Setting KeyValue copies the value into the member named after the key column, so
			' "Order ID" gives "Order_ID = strKeyValue", and then reloads that record through
			' GetRecord.
			strWork += vbCrLf + "            " & Replace(colPrimaryKey.ColumnName, " ", "_") & " = strKeyValue"
			strWork += vbCrLf + "            GetRecord()"
			strWork += vbCrLf + "        End Set"
			strWork += vbCrLf + "    End Property"
			' The generated Bind_Controls first clears existing bindings on every control, then
			' binds one control per column, so calling it again does not stack bindings.
			strWork += vbCrLf + "    Sub Bind_Controls()"
			strWork += vbCrLf + "        Try"
			strWork += vbCrLf + ""
			strWork += vbCrLf + "            Dim ctl As Control"
			strWork += vbCrLf + "            For Each ctl In Controls"
			strWork += vbCrLf + "                ctl.DataBindings.Clear()"
			strWork += vbCrLf + "            Next"
			strWork += vbCrLf + ""
			For Each dcTable In myTable.Columns
				' Column type decides prefix and format. String, Guid, Char and DateTime give a
				' txt control with "text". Double gives "money". Boolean gives a chk control with
				' "boolean". Anything else, for example Int32 column "Qty", gives
				' SetFieldBindings(txtQty, me, "Qty", "Qty", "long").
				If dcTable.DataType.Name = "String" Or dcTable.DataType.Name = "Guid" Or dcTable.DataType.Name = "Char" Or dcTable.DataType.Name = "DateTime" Then
					strWork += vbCrLf + "            SetFieldBindings(txt" & Replace(dcTable.ColumnName, " ", "_") & ", me, """ & Replace(dcTable.ColumnName, " ", "_") & """, """ & Replace(dcTable.ColumnName, " ", "_") & """, ""text"")"
				ElseIf dcTable.DataType.Name = "money" Or dcTable.DataType.Name = "currency" Then
					strWork += vbCrLf + "            SetFieldBindings(txt" & Replace(dcTable.ColumnName, " ", "_") & ", me, """ & Replace(dcTable.ColumnName, " ", "_") & """, """ & Replace(dcTable.ColumnName, " ", "_") & """, ""money"")"
				ElseIf dcTable.DataType.Name = "Double" Then
					strWork += vbCrLf + "            SetFieldBindings(txt" & Replace(dcTable.ColumnName, " ", "_") & ", me, """ & Replace(dcTable.ColumnName, " ", "_") & """, """ & Replace(dcTable.ColumnName, " ", "_") & """, ""money"")"
				ElseIf dcTable.DataType.Name = "Boolean" Or dcTable.DataType.Name = "Bit" Then
					strWork += vbCrLf + "            SetFieldBindings(chk" & Replace(dcTable.ColumnName, " ", "_") & ", me, """ & Replace(dcTable.ColumnName, " ", "_") & """, """ & Replace(dcTable.ColumnName, " ", "_") & """, ""boolean"")"
				Else
					strWork += vbCrLf + "            SetFieldBindings(txt" & Replace(dcTable.ColumnName, " ", "_") & ", me, """ & Replace(dcTable.ColumnName, " ", "_") & """, """ & Replace(dcTable.ColumnName, " ", "_") & """, ""long"")"
				End If
			Next
			strWork += vbCrLf + ""
			strWork += vbCrLf + "        Catch ex As Exception"
			' The error tag uses the raw table name, so spaces are kept in it.
			strWork += vbCrLf + "            UIErrorMessage(Me, ex, """ & strTName & "_Bind_Controls_Click"")"
			strWork += vbCrLf + "        Finally"
			strWork += vbCrLf + "            Cursor.Current = Cursors.Default"
			strWork += vbCrLf + "        End Try"
			strWork += vbCrLf + ""
			strWork += vbCrLf + "    End Sub"

			' Page_Load binds the controls. Any failure redirects to message.aspx with the
			' URL-encoded exception text followed by "Record not Found".
			strWork += vbCrLf + vbTab & "Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load"
			strWork += vbCrLf + vbTab & vbTab & "'Put user code to initialize the page here"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & "Try"
			strWork += vbCrLf + vbTab & vbTab & "    Bind_Controls()"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & "Catch ex As Exception"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & "Response.Redirect(""message.aspx?message="" & Server.UrlEncode(ex.Source & "" --> "" & ex.ToString & vbCrLf & ""Record not Found""))"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & "End Try"
			strWork += vbCrLf + vbTab & "End Sub"
			strWork += vbCrLf + vbTab & "Sub SaveData()"
			strWork += vbCrLf + vbTab
			strWork += vbCrLf + vbTab & vbTab & "Try"

			' SaveData clears the status box, then copies each control into its matching member,
			' using the same prefix choice as Bind_Controls.
			strWork += vbCrLf + "txtCODEGen_Status.text =""" + """"
			For Each dcTable In myTable.Columns
				If dcTable.DataType.Name = "Boolean" Or dcTable.DataType.Name = "Bit" Then
					strWork += vbCrLf + vbTab & vbTab & Replace(dcTable.ColumnName, " ", "_") & " = chk" & Replace(dcTable.ColumnName, " ", "_") & ".Checked"
				ElseIf dcTable.DataType.Name = "String" Or dcTable.DataType.Name = "Guid" Or dcTable.DataType.Name = "Char" Or dcTable.DataType.Name = "DateTime" Then
					strWork += vbCrLf + vbTab & vbTab & Replace(dcTable.ColumnName, " ", "_") & " = txt" & Replace(dcTable.ColumnName, " ", "_") & ".Text"
				Else
					' For any type not matched above, an empty box stores 0. Otherwise the text is
					' assigned as is, and VB converts it when it is assigned to the numeric
					' member.
					strWork += vbCrLf + vbTab & vbTab & Replace(dcTable.ColumnName, " ", "_") & " = IIf(txt" & Replace(dcTable.ColumnName, " ", "_") & ".Text = """", 0, " & "txt" & Replace(dcTable.ColumnName, " ", "_") & ".Text)"
				End If
			Next
			' txtHKey is filled by LoadFields with the key of a loaded or saved record. A
			' non-empty value therefore means the record already exists and is updated, while an
			' empty one means it is inserted.
			strWork += vbCrLf + vbTab & vbTab & "If Len(txtHKey.Text) > 0 Then"
			strWork += vbCrLf + vbTab & vbTab & "UpdateRecord()"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & "Else"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & "my" & Replace(strTName, " ", "_") & ".InsertRecord()"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & "End If"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & "'"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "'" & vbTab & "If successfull then lets load the record from DB"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "'"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "txtCODEGen_Status.Text = ""Record saved successfully!"""
			' After a save, the record is read back and shown, so the form reflects what the
			' database now holds.
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "GetRecord()"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "LoadFields(my" & Replace(strTName, " ", "_") & ")"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & "Catch ex As Exception"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "Response.Redirect(""message.aspx?message="" & Server.UrlEncode(ex.Source & "" --> "" & ex.ToString))"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & "Finally"
			' The Finally block runs after both success and redirect, and always releases the
			' entity reference.
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "my" & Replace(strTName, " ", "_") & "= Nothing"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & "End Try"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & "End Sub"
			' LoadFields puts the key into txtHKey, then writes each column into a txt-prefixed
			' control of the same name, whatever the column's type.
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & "Function LoadFields(ByVal my" & Replace(strTName, " ", "_") & " As Object)"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & "txtHKey.Text() = " & Replace(colPrimaryKey.ColumnName, " ", "_")
			For Each dcTable In myTable.Columns
				strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & "txt" & Replace(dcTable.ColumnName, " ", "_") & ".Text = my" & Replace(strTName, " ", "_") & "." & Replace(dcTable.ColumnName, " ", "_")
			Next
			' Adds the key to the status box on a new line, after the success message set by
			' SaveData.
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & "txtCODEGen_Status.Text = txtCODEGen_Status.Text & vbCrLf & ""Record reference #: "" & txtHKey.Text()"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & "End Function"
			strWork += vbCrLf
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & "Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & vbTab & "SaveData()"
			strWork += vbCrLf + vbTab & vbTab & vbTab & vbTab & "End Sub"
			strWork += vbCrLf + "</script>"

		Catch ex As Exception
			' The error is reported here rather than rethrown, so the caller receives partial text
			' and not an exception.
			ShowError(ex, "GetWebUI_ASPX_VB_Procs")
		End Try

		Return strWork
	End Function

	''' <summary>
	''' Returns the text of a generated Set&lt;Table&gt;ID function. For "Order Items" it is named
	''' SetOrder_ItemsID, while its SQL uses [Order Items].
	''' </summary>
	Private Function GetEntityID(ByVal myTable As DataTable, ByVal strTName As String, ByVal colPrimaryKey As DataColumn) As String
		Dim strWork As String
		Try
			strWork = strWork & vbCrLf & "      Public Function Set" & Replace(strTName, " ", "_") & "ID() As String"
			strWork = strWork & vbCrLf & vbTab & "        Dim SQL As String"
			strWork = strWork & vbCrLf & vbTab & "        Dim myTable As DataTable"
			strWork = strWork & vbCrLf & vbTab & "        Dim myDataLib As New DataLib()"
			strWork = strWork & vbCrLf & ""
			strWork = strWork & vbCrLf & ""
			strWork = strWork & vbCrLf & vbTab & "        Try"
			' The generated SQL returns the highest key plus one, in a form that Jet and SQL Server
			' both run. For example, keys 7 and 12 give 13. A key that is not numeric makes the
			' addition fail in the database, and that error is rethrown below.
			strWork = strWork & vbCrLf & vbTab & vbTab & "        SQL = ""SELECT max([" & colPrimaryKey.ColumnName & "]) + 1 AS Total FROM [" & strTName & "] """
			strWork = strWork & vbCrLf & vbTab & vbTab & "        myTable = myDataLib.GetDataTable(SQL)"
			' On an empty table MAX yields NULL. Concatenating with "" turns that DBNull into an
			' empty string, so the generated function returns "" instead of failing on conversion.
			strWork = strWork & vbCrLf & vbTab & vbTab & "        Set" & Replace(strTName, " ", "_") & "ID =  Trim(CStr(myTable.Rows(0).Item(""Total"") & """"))"
			strWork = strWork & vbCrLf & vbTab & "        Catch ex As Exception"
			strWork = strWork & vbCrLf & ""
			strWork = strWork & vbCrLf & vbTab & vbTab & "    ' // some error occured. Bubble it to caller and encapsulate Exception object"
			' The generated message embeds strTName with any spaces, and wraps the original
			' exception as InnerException so its details survive.
			strWork = strWork & vbCrLf & vbTab & vbTab & "    Throw New Exception(""class" & strTName & "::Set" & strTName & "::Error occured."" & ex.message, ex)"
			strWork = strWork & vbCrLf & ""
			strWork = strWork & vbCrLf & vbTab & "        Finally"
			' The table is disposed only if GetDataTable returned one, because a failure before
			' assignment leaves it Nothing.
			strWork = strWork & vbCrLf & vbTab & vbTab & "    If Not myTable Is Nothing Then myTable.Dispose()"
			strWork = strWork & vbCrLf & vbTab & "        End Try"
			strWork = strWork & vbCrLf & ""
			strWork = strWork & vbCrLf & "      End Function"
		Catch ex As Exception
			' As in the page generator, errors are reported and partial text is returned.
			ShowError(ex, "GetEntityID")
		End Try
		Return strWork
	End Function
#End Region 'WEB  FORM PROCEDURES

End Class
