Option Compare Text

Imports System
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports CodeGenDataLib

Public Partial Class CodeGen
    ''' <summary>
    ''' Shared DataLib used by LoadTables and LoadDatabases. Both set it to Nothing after each query
    ''' and create a new one on the next call when it is Nothing, so code outside those methods
    ''' should not assume it exists.
    ''' </summary>
    Public myData As New DataLib()
    ''' <summary>
    ''' Connection settings held on the class and copied onto myData before each query. This field
    ''' is compared against the DB_ACCESS text, and Option Compare Text makes that comparison
    ''' case-insensitive.
    ''' </summary>
    Public DBType As String
    Public Servername As String
    Public Filename As String
    Public Catalog As String
    Public UID As String
    Public Password As String
    Public IntegratedSecurity As String
    ''' <summary>
    ''' Display text that DBType values are compared with. The generator branches on this value to
    ''' choose between Access and SQL Server syntax, for example Now() against GetDate().
    ''' </summary>
    Private Const DB_ACCESS As String = "Microsoft Access"
    Private Const DB_SQLSERVER As String = "MS SQL Server"
    Private Const ACCESS_DB_DIR As String = "[#ACCESS_DB_DIR#]"

    '''**********************************************************************
    ''' <Description>
    ''' Catches general exceptions from all other methods and shows a message box.
    ''' </Description>
    ''' 
    ''' <Inputs>
    '''    Exc: [TYPE: Exception object containing error message]
    '''    Source: [TYPE: String name of method generating the exception]
    ''' </Inputs>
    ''' 
    ''' <Returns>
    '''    Nothing.
    ''' </Returns>
    '''**********************************************************************
    Function ShowError(ByVal Exc As Exception, ByVal Source As String)
        ' The message reads as the product name, then " Error: [Source: ", then Source, then "] ",
        ' then the exception message. For a source of WriteToFile, that gives "<product> Error:
        ' [Source: WriteToFile] " followed by the message.
        MsgBox(Application.ProductName & " Error: [Source: " & _
                Source & "] " & Exc.Message, MsgBoxStyle.Exclamation)
    End Function

    ''' <summary>
    ''' Fills the checked list with table names, but only when the list is empty, so calling it
    ''' again never adds duplicates. The DBType argument hides the field of the same name, so the
    ''' argument is the value passed to myData.
    ''' </summary>
    Function LoadTables(ByVal cboTables As System.Windows.Forms.CheckedListBox, _
            ByVal DBType As String)
        ' Any failure is reported through ShowError and ends the method. Rows already added to the
        ' list stay in it.
        Try
            ' Every connection setting is copied onto myData here because the earlier call may
            ' have left myData as Nothing and a new DataLib was just created.
            If cboTables.Items.Count <= 0 Then
                If myData Is Nothing Then
                    myData = New DataLib()
                End If
                '***** Set properties needed to control database connection *****
                myData.Servername = Servername
                myData.DBType = DBType
                myData.Filename = Filename
                myData.IntegratedSecurity = IntegratedSecurity
                myData.Catalog = Catalog
                myData.UID = UID
                myData.Password = Password

                Dim myRow As DataRow
                Dim myTable As DataTable
                Dim SQL As String
                ' Both branches must return a column called table_name, because the loop below
                ' reads only that column. The SQL Server query aliases sysobjects.name to that
                ' name, lists only user tables (type 'u') apart from dtproperties, and sorts them
                ' by name.
                If DBType = DB_ACCESS Then
                    myTable = myData.GetDatabaseTables()
                Else
                    'For sql ver 7, 2000
                    SQL = "SELECT name as [table_name] FROM sysobjects" & _
                            " WHERE type = 'u' and name <> 'dtproperties' order by name"
                    myTable = myData.GetDataTable(SQL)
                End If
                ' loop through the listings
                For Each myRow In myTable.Rows
                    ' Rows whose table name has zero length are skipped, so they never appear as
                    ' blank entries.
                    If Len(myRow("table_name")) > 0 Then
                        cboTables.Items.Add(myRow("table_name"))
                    End If
                Next
                myTable.Dispose()
                ' Releasing myData here is what makes the Is Nothing check above create a new
                ' DataLib on the next call.
                myData = Nothing
            End If
        Catch ex As Exception
            ShowError(ex, "LoadTables")
        End Try
    End Function

    ''' <summary>
    ''' Fills the combo box with the databases on the server, but only when it has no items yet.
    ''' This path always uses the SQL Server stored procedure sp_databases, whatever DBType holds.
    ''' Its rows are read through their database_name column.
    ''' </summary>
    Function LoadDatabases(ByVal cboCat As System.Windows.Forms.ComboBox) As Boolean
        Try
            If cboCat.Items.Count <= 0 Then
                If myData Is Nothing Then
                    myData = New DataLib()
                End If
                myData.Servername = Servername
                myData.Filename = Filename
                myData.DBType = DBType
                myData.UID = UID
                myData.Password = Password
                myData.IntegratedSecurity = IntegratedSecurity
                cboCat.Items.Clear()
                Dim myRow As DataRow
                ' get the list of databases
                Dim myTable As DataTable = myData.GetDataTable("EXEC sp_databases")
                ' loop through the listings
                For Each myRow In myTable.Rows

                    ' Entries with a zero-length name are left out of the combo box.
                    If Len(myRow("database_name")) > 0 Then
                        cboCat.Items.Add(myRow("database_name"))
                    End If

                Next
                myTable.Dispose()
                ' As in LoadTables, myData is set to Nothing and is rebuilt on the next call that
                ' needs it.
                myData = Nothing
            End If
        Catch ex As Exception
            ShowError(ex, "LoadDatabases")
        End Try
    End Function

    '''**********************************************************************
    ''' <Description>
    ''' Writes text to file and adds name of file to ListBox.
    ''' </Description>
    ''' 
    ''' <Inputs>
    '''    strText: [TYPE: String containing code to write to file]
    '''    strPath: [TYPE: String containing path to write the file]
    '''    strFilename: [TYPE: String containing filename]
    '''    boolPrefixProjName: [TYPE: Boolean value]
    '''    strProj: [TYPE: String name of project]
    '''    lstResult: [TYPE: ListBox control to add list of files to]
    ''' </Inputs>
    ''' 
    ''' <Returns>
    '''    Nothing.
    ''' </Returns>
    '''**********************************************************************
    Function WriteToFile(ByVal strText As String, ByVal strPath As String, _
            ByVal strFilename As String, ByVal boolPrefixProjName As Boolean, _
            ByVal strProj As String, ByVal lstResult As ListBox)

        ' The file number is taken before the Try so that the Catch block can still refer to it.
        Dim intFilenum As Integer = FreeFile

        Try
            ' make sure the path ends with a slash
            If Right(strPath, 1) <> "\" Then
                ' An empty path becomes just a backslash, so the file name then follows it
                ' directly.
                strPath = strPath & "\"
            End If
            ' A separator underscore is added unless the project name is exactly "_". For example,
            ' "Shop" becomes "Shop_", and with boolPrefixProjName set, "Customer.vb" in folder
            ' "Out" is written to "Out\Shop_Customer.vb".
            If strProj <> "_" Then
                strProj = strProj & "_"
            End If
            ' should we prepend project name
            If boolPrefixProjName Then
                strFilename = strPath & strProj & strFilename
            Else
                strFilename = strPath & strFilename
            End If

            ' Dir returns the matching file name when the file exists. When that name is longer
            ' than five characters, the old file is deleted before it is written again.
            If Len(Dir(strFilename)) > 5 Then
                Kill(strFilename)
            End If
            ' Output mode creates the file. Print writes strText exactly as given, with no line
            ' break added after it.
            FileOpen(intFilenum, strFilename, OpenMode.Output)
            Print(intFilenum, strText)
            FileClose(intFilenum)
            ' The full path is added to the result list only after the file has been written and
            ' closed, so a failed write never shows up as a success.
            lstResult.Items.Add(strFilename)
        Catch ex As Exception
            ShowError(ex, "WriteToFile")
            ' Closes the file number taken at the start of the method so that a failed write does
            ' not leave it open.
            If intFilenum > 0 Then
                FileClose(intFilenum)
            End If
        End Try

    End Function

    '''**********************************************************************
    ''' <Description>
    ''' Generates SQL insert statement and associated private member
    ''' variables based on owner, table, and field_type.  
    ''' </Description>
    ''' 
    ''' <Inputs>
    ''' myTable: [TYPE: Datatable in memory generated from query against SQL Server]
    ''' strTName: [TYPE: String containing table name]
    ''' DBType: [TYPE: String containing database type]
    ''' </Inputs>
    ''' 
    ''' <Returns>
    '''    The insert SQL statement in a string format.
    ''' </Returns>
    '''**********************************************************************
    Private Function GetTheInsert(ByVal myTable As DataTable, ByVal strTName As String, _
            ByVal DBType As String) As String
        ' strText starts as Nothing, and concatenating with & treats that as an empty string. On
        ' an exception the text built so far is still returned.
        Dim strText As String
        Dim myColumn As DataColumn
        Dim varNow As String
        Try
            ' and the insert statement
            strText = strText & vbCrLf & "    Private Function FixSQL(ByVal strIn As String) As String"
            strText = strText & vbCrLf & "        Return Replace(strIn,""'"", ""''"")"
            strText = strText & vbCrLf & "    End Function " & vbCrLf
            
            strText = strText & vbCrLf & "    Sub InsertRecord()"
            strText = strText & vbCrLf & "	Dim SQL As String"
            strText = strText & vbCrLf & "	Dim myDataLib As New DataLib()"
            strText = strText & vbCrLf & "	Try"
            ' The generated statement has the form INSERT INTO [T] ([a],[b]) SELECT 'x',1. Values
            ' follow a SELECT instead of a VALUES list.
            strText = strText & vbCrLf & "        SQL = ""INSERT INTO [" & strTName & "] ("""
            ' loop through the columns and build the insert
            For Each myColumn In myTable.Columns
                ' AutoIncrement columns are left out of the column list here, out of the value
                ' list below, and are read back after the insert. This keeps the columns and
                ' values in the same order.
                If Not myColumn.AutoIncrement Then
                    strText = strText & vbCrLf & "            SQL = SQL & ""[" & myColumn.ColumnName & "],"""
                End If
            Next
            '
            If DBType = DB_ACCESS Then
                ' varNow holds the database's own clock function with a leading space, and is used
                ' for the lastupdated and creationdate columns.
                varNow = " Now()"
            Else
                varNow = " GetDate()"

            End If
            ' This removes the last two characters, which are the comma and closing quote of the
            ' last column line, and then closes the list. For example, SQL = SQL & "[Name],"
            ' becomes SQL = SQL & "[Name])" . It relies on at least one non-AutoIncrement column
            ' having been written.
            strText = Mid(strText, 1, Len(strText) - 2) & ")"" "
            strText = strText & vbCrLf & "            SQL = SQL & "" SELECT """

            ' loop through the columns and build the values
            For Each myColumn In myTable.Columns
                If Not myColumn.AutoIncrement Then
                    ' The Boolean test comes before the name tests, so a Boolean column named
                    ' lastupdated is still written as a Boolean. In the generated code CInt turns
                    ' True into -1 and False into 0.
                    If myColumn.DataType.Name = "Boolean" Or myColumn.DataType.Name = "Bit" Then
                        strText = strText & vbCrLf & "            SQL = SQL & """" & cint(m_" & _
                                Replace(myColumn.ColumnName, " ", "_") & ") & "","""
                    ElseIf myColumn.ColumnName = "lastupdated" Then
                        strText = strText & vbCrLf & "        SQL = SQL & """ & varNow & ","""
                    ElseIf myColumn.ColumnName = "creationdate" Then
                        strText = strText & vbCrLf & "        SQL = SQL & """ & varNow & ","""
                    ElseIf myColumn.ColumnName = "password" Then
                        ' A column named password has its value doubled-quoted by FixSQL, passed
                        ' through QuareRixEncrypt, and then quoted.
                        strText = strText & vbCrLf & "        SQL = SQL & ""'"" & QuareRixEncrypt(FixSQL(m_" & Replace(myColumn.ColumnName, " ", "_") & ")) & ""',"""
                    ElseIf myColumn.DataType.Name = "datetime" Or myColumn.DataType.Name = "Date/Time" Or _
                            myColumn.DataType.Name = "Date" Or myColumn.DataType.Name = "Time" Then
                        ' An empty date is written as Null
                        strText = strText & vbCrLf & "            SQL = SQL & IIf(Len(m_" & Replace(myColumn.ColumnName, " ", "_") & _
                                ") > 0, ""'"" & FixSQL(m_" & Replace(myColumn.ColumnName, " ", "_") & ") & ""'"", ""Null"") & "","""
                    Else
                        ' Text and numbers alike, with any single quotes doubled
                        strText = strText & vbCrLf & "            SQL = SQL & ""'"" & FixSQL(m_" & Replace(myColumn.ColumnName, " ", "_") & ") & ""',"""
                    End If
                End If
            Next
            ' close out the sql string
            strText = Mid(strText, 1, Len(strText) - 2) & """"
            ' The same trim as above. For example, SQL = SQL & "'" & FixSQL(m_Name) & "'," loses
            ' its trailing comma and ends as & "'" .
            strText = strText & vbCrLf & "	        myDataLib.ExecuteSQL(SQL)"
            ' The AutoNumber key that the insert got, read on the same connection
            For Each myColumn In myTable.Columns
                If myColumn.AutoIncrement Then
                    ' The identity value is assigned to a member named after the column, with
                    ' spaces replaced and no m_ prefix. One line is written for each AutoIncrement
                    ' column.
                    strText = strText & vbCrLf & "	        " & Replace(myColumn.ColumnName, " ", "_") & " = myDataLib.GetSQLCommand(""SELECT @@IDENTITY"").ExecuteScalar()"
                End If
            Next
            strText = strText & vbCrLf & "	        Catch ex As Exception"
            ' The wrapped message joins "class" directly to the table name. For example, Orders
            ' gives "classOrders::InsertRecord::Error occured." followed by the inner message.
            strText = strText & vbCrLf & "		    Throw New Exception(""class" & strTName & "::InsertRecord::Error occured."" & ex.message, ex)"
            strText = strText & vbCrLf & "	    End Try"
            strText = strText & vbCrLf & "    End Sub"


        Catch ex As Exception
            ShowError(ex, "GetTheInsert")
        End Try
        Return strText
    End Function

    '''**********************************************************************
    ''' <Description>
    ''' Generates SQL update and delete statements.
    ''' </Description>
    ''' 
    ''' <Inputs>
    ''' myTable: [TYPE: Datatable in memory generated from query against SQL Server]
    ''' strTName: [TYPE: String containing table name]
    ''' colPrimaryKey: [TYPE: DataColumn object]
    ''' DBType: [TYPE: String containing database type]
    ''' </Inputs>
    ''' 
    ''' <Returns>
    '''    Strings containing update and delete SQL statements.
    ''' </Returns>
    '''**********************************************************************
    Private Function GetTheUpdate(ByVal myTable As DataTable, ByVal strTName As String, _
            ByVal colPrimaryKey As DataColumn, ByVal DBType As String) As String
        Dim strText As String
        Dim myColumn As DataColumn
        Dim varNow As String
        Try
            ' Chosen before the loop because the lastupdated branch inside it writes this function
            ' text into the SET list.
            If DBType = DB_ACCESS Then
                varNow = " Now()"
            Else
                varNow = " GetDate()"

            End If


            strText = strText & vbCrLf & "Sub UpdateRecord()"
            strText = strText & vbCrLf & "	Dim SQL As String"
            strText = strText & vbCrLf & "	Dim myTable As DataTable"
            strText = strText & vbCrLf & "	Dim myDataLib As New DataLib()"
            strText = strText & vbCrLf & "	Try"
            strText = strText & vbCrLf & "        SQL = ""UPDATE [" & strTName & "] SET """

            ' loop through the columns and build the update
            For Each myColumn In myTable.Columns
                ' Boolean columns take this branch before the creationdate, AutoIncrement and
                ' ReadOnly exclusions are tested, so they are always included in the SET list.
                If myColumn.DataType.Name = "Boolean" Or myColumn.DataType.Name = "Bit" Then
                    strText = strText & vbCrLf & "            SQL = SQL & ""[" & myColumn.ColumnName & _
                    "] = "" & cint(m_" & Replace(myColumn.ColumnName, " ", "_") & ") & ""  ,"""
                Else
                    ' Apart from Boolean columns, creationdate, AutoIncrement and ReadOnly columns
                    ' are left out of the SET list, so an update never changes them.
                    If myColumn.ColumnName <> "creationdate" And _
                            Not (myColumn.AutoIncrement) And _
                            Not (myColumn.ReadOnly) Then
                        ' Replace any single quotes with double single quotes
                        If myColumn.DataType.Name = "String" Or myColumn.DataType.Name = "Text" Or _
                                myColumn.DataType.Name = "Memo" Or myColumn.DataType.Name = "HyperLink" Or _
                                myColumn.DataType.Name = "Guid" Or _
                                myColumn.DataType.Name = "Char" Or _
                                myColumn.DataType.Name = "datetime" Or _
                                myColumn.DataType.Name = "Date/Time" Or _
                                myColumn.DataType.Name = "Date" Or _
                                myColumn.DataType.Name = "Time" Or _
                                myColumn.DataType.Name = "Datetime" Then
                            ' lastupdated is handled only inside this branch, so it gets varNow
                            ' only when its type is one of the string or date names listed above.
                            If myColumn.ColumnName = "lastupdated" Then
                                strText = strText & vbCrLf & "        SQL = SQL & ""[" & _
                                        myColumn.ColumnName & "] = " & varNow & ","""
                            ElseIf myColumn.ColumnName = "password" Then
                                strText = strText & vbCrLf & "        SQL = SQL & ""[" & myColumn.ColumnName & _
                                        "] = '"" & QuareRixEncrypt(FixSQL(m_" & _
                                        Replace(myColumn.ColumnName, " ", "_") & _
                                        ")) & ""',"""
                            ElseIf myColumn.DataType.Name = "datetime" Or myColumn.DataType.Name = "Date/Time" Or _
                                    myColumn.DataType.Name = "Date" Or myColumn.DataType.Name = "Time" Then
                                ' An empty date is written as Null
                                strText = strText & vbCrLf & "        SQL = SQL & ""[" & myColumn.ColumnName & _
                                        "] = "" & IIf(Len(m_" & Replace(myColumn.ColumnName, " ", "_") & _
                                        ") > 0, ""'"" & FixSQL(m_" & Replace(myColumn.ColumnName, " ", "_") & _
                                        ") & ""'"", ""Null"") & "","""
                            Else
                                strText = strText & vbCrLf & "        SQL = SQL & ""[" & myColumn.ColumnName & _
                                        "] = '"" & FixSQL(m_" & Replace(myColumn.ColumnName, " ", "_") & _
                                        ") & ""',"""
                            End If
                        Else
                            ' Numbers are written with a period as the decimal separator, whatever the culture
                            strText = strText & vbCrLf & "            SQL = SQL & ""[" & myColumn.ColumnName & _
                                    "] = "" & m_" & Replace(myColumn.ColumnName, " ", "_") & ".ToString(System.Globalization.CultureInfo.InvariantCulture) & ""  ,"""
                        End If
                    End If
                End If
            Next
            ' close out the sql string
            strText = Mid(strText, 1, Len(strText) - 2) & """"
            ' Keys of string, Guid, Char or date types are quoted and passed through FixSQL. Any
            ' other key type is written without quotes. The value comes from the member named
            ' after the key column with spaces replaced.
            If colPrimaryKey.DataType.Name = "String" Or colPrimaryKey.DataType.Name = "Text" Or _
                    colPrimaryKey.DataType.Name = "Memo" Or colPrimaryKey.DataType.Name = "HyperLink" Or _
                    colPrimaryKey.DataType.Name = "Guid" Or _
                    colPrimaryKey.DataType.Name = "Char" Or _
                    colPrimaryKey.DataType.Name = "datetime" Or _
                    colPrimaryKey.DataType.Name = "Date/Time" Or _
                    colPrimaryKey.DataType.Name = "Date" Or _
                    colPrimaryKey.DataType.Name = "Time" Or _
                    colPrimaryKey.DataType.Name = "Datetime" Then
                ' Generated output for a string key named Code: SQL = SQL & " WHERE [Code] = '" &
                ' FixSQL(Code) & "'".
                strText = strText & vbCrLf & "        SQL = SQL & "" WHERE [" & _
                        colPrimaryKey.ColumnName & "] = '"" & FixSQL(" & Replace(colPrimaryKey.ColumnName, " ", "_") & _
                        ") & ""'"""
            Else
                ' For a numeric key named ID, this generates SQL = SQL & " WHERE [ID] = " & ID &
                ' "".
                strText = strText & vbCrLf & "        SQL = SQL & "" WHERE [" & _
                        colPrimaryKey.ColumnName & "] = "" & " & Replace(colPrimaryKey.ColumnName, " ", "_") & _
                        " & """""
            End If
            ' run the sql statement
            strText = strText & vbCrLf & "	myDataLib.ExecuteSQL(SQL)"
            strText = strText & vbCrLf & "	"
            strText = strText & vbCrLf & "	Catch ex As Exception"
            strText = strText & vbCrLf & "		' // some error occured. Bubble it to caller and encapsulate Exception object"
            strText = strText & vbCrLf & "		Throw New Exception(""class" & strTName & _
                    "::UpdateRecord::Error occured."" & ex.message, ex)"
            strText = strText & vbCrLf & "	Finally"
            strText = strText & vbCrLf & "	End Try"
            strText = strText & vbCrLf & "End Sub"

            strText = strText & vbCrLf & ""

            strText = strText & vbCrLf & "Public Sub DeleteRecord()"
            strText = strText & vbCrLf & "	Dim SQL As String"
            strText = strText & vbCrLf & "	Dim myDataLib As New DataLib()"
            strText = strText & vbCrLf & "	Try"
            ' Without the WHERE clause added next, the generated statement would delete every row.
            ' The primary key column is required for both branches.
            strText = strText & vbCrLf & "		SQL = ""DELETE FROM  [" & strTName & "]"""
            If colPrimaryKey.DataType.Name = "String" Or colPrimaryKey.DataType.Name = "Text" Or _
                    colPrimaryKey.DataType.Name = "Memo" Or colPrimaryKey.DataType.Name = "HyperLink" Or _
                    colPrimaryKey.DataType.Name = "Guid" Or _
                    colPrimaryKey.DataType.Name = "Char" Or _
                    colPrimaryKey.DataType.Name = "datetime" Or _
                    colPrimaryKey.DataType.Name = "Date/Time" Or _
                    colPrimaryKey.DataType.Name = "Date" Or _
                    colPrimaryKey.DataType.Name = "Time" Or _
                    colPrimaryKey.DataType.Name = "Datetime" Then

                ' The delete reads the key from the m_ member. Text keys are quoted and passed
                ' through FixSQL; other types are written bare.
                strText = strText & vbCrLf & "		SQL = SQL & "" WHERE  [" & colPrimaryKey.ColumnName & "] = '"" & FixSQL(m_" & Replace(colPrimaryKey.ColumnName, " ", "_") & ") & ""'"""
            Else
                strText = strText & vbCrLf & "		SQL = SQL & "" WHERE  [" & colPrimaryKey.ColumnName & "] = "" & m_" & Replace(colPrimaryKey.ColumnName, " ", "_") & " & """""
            End If
            strText = strText & vbCrLf & "		myDataLib.ExecuteSQL(SQL)"
            strText = strText & vbCrLf & "	Catch ex As Exception"
            strText = strText & vbCrLf & "		' // some error occured. Bubble it to caller and encapsulate Exception object"
            ' Errors are wrapped the same way as in UpdateRecord, with DeleteRecord named in the
            ' message.
            strText = strText & vbCrLf & "		Throw New Exception(""class" & strTName & "::DeleteRecord::Error occured."" & ex.message, ex)"
            strText = strText & vbCrLf & "	Finally"
            strText = strText & vbCrLf & "	End Try"
            strText = strText & vbCrLf & "End Sub"

            strText = strText & vbCrLf & ""

            strText = strText & vbCrLf & "Public Function GetAllInDataTable() As DataTable"
            strText = strText & vbCrLf & ""
            strText = strText & vbCrLf & "	Dim myDataLib As New DataLib()"
            strText = strText & vbCrLf & "	Dim SQL As String"
            strText = strText & vbCrLf & ""
            strText = strText & vbCrLf & "	Try"
            strText = strText & vbCrLf & "		SQL = ""SELECT * FROM [" & strTName & "] """
            strText = strText & vbCrLf & "		GetAllInDataTable = myDataLib.GetDataTable(SQL)"
            strText = strText & vbCrLf & ""
            ' An empty table counts as an error in the generated code. The Catch below then wraps
            ' it again, so the caller sees "class<table>::GetAllInDataTable::Error
            ' occured.Record(s) not found in database!" followed by the SQL.
            strText = strText & vbCrLf & "		If GetAllInDataTable.Rows.Count < 1 Then"
            strText = strText & vbCrLf & "			Dim myErr As New Exception()"
            strText = strText & vbCrLf & "			Throw New Exception(""Record(s) not found in database! "" & vbCrLf & vbCrLf & ""SQL -> "" & SQL, myErr)"
            strText = strText & vbCrLf & "		End If"
            strText = strText & vbCrLf & "	Catch ex As Exception"
            strText = strText & vbCrLf & "		' // some error occured. Bubble it to caller and encapsulate Exception object"
            strText = strText & vbCrLf & "		Throw New Exception(""class" & strTName & "::GetAllInDataTable::Error occured."" & ex.message, ex)"
            strText = strText & vbCrLf & "	Finally"
            ' The generated Finally clears the DataLib reference whether the query succeeded or
            ' failed.
            strText = strText & vbCrLf & "		myDataLib = Nothing"
            strText = strText & vbCrLf & "	End Try"
            strText = strText & vbCrLf & "End Function"

        Catch ex As Exception
            ShowError(ex, "LoadTables")
        End Try
        ' After an exception has been reported, this still returns whatever text was built before
        ' the failure, so a caller can receive an incomplete set of procedures.
        Return strText
    End Function


End Class
