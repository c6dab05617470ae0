' Generates source text for a data class and its web form from a DataTable's column schema.
' GetMembers emits private fields, optional per-column _Changed events, typed properties and a
' snapshot_time field. GetRecord emits a GetRecord sub that loads one row by primary key and
' assigns it into those same underscored property names and snapshot_time, so both outputs must go
' into the same generated class. GetWebUI_ASPX_Defs emits absolutely positioned ASP.NET markup,
' one label and input per column, then a status label and Save/Delete buttons. Each function
' appends CRLF-prefixed lines, picks a branch by comparing DataType.Name, reports exceptions
' through ShowError and returns whatever text was built before the failure. Option Compare Text
' makes every one of those name comparisons, and the "password" check, case-insensitive.
Option Compare Text

#Region " Imports "

Imports System.data
Imports System.CodeDom.Compiler
Imports Microsoft.CSharp

#End Region

Partial Public Class CodeGen

    ' Database types
#Region "Class Private Members"

    ''' <summary>
    ''' Returns the text of a GetRecord sub for the generated class, built from the primary key and
    ''' each column of myTable. strWork starts as Nothing, which VB concatenation treats as an empty
    ''' string, so the first += works.
    ''' </summary>
    Private Function GetRecord(ByVal myTable As DataTable, _
       ByVal strTName As String, _
        ByVal colPrimaryKey As DataColumn, _
        ByVal DBType As String) As String
        ' *** Declare variables
        Dim strWork As String
        Dim myColumn As DataColumn
        Dim myTime As String

        Try
            ' The database's current-time function goes into the generated SELECT, so each loaded
            ' row carries the server time in a snapshot_time column.
            If DBType = DB_ACCESS Then
                myTime = " Now()"
            Else
                myTime = " GetDate()"
            End If

            ' Generated lines are indented with a mix of tabs and spaces; only the text matters,
            ' not its layout.
            strWork += vbCrLf + "      Public Sub GetRecord()"
            strWork += vbCrLf + "		Dim SQL As String"
            strWork += vbCrLf + "		Dim myTable As DataTable"
            strWork += vbCrLf + "		Dim myDataLib As New DataLib()"
            strWork += vbCrLf + ""
            strWork += vbCrLf + "		Try"

            ' *** Choose source based on primary key datatype
            If (colPrimaryKey.DataType.Name = "String") Or _
                (colPrimaryKey.DataType.Name = "Text") Or _
                (colPrimaryKey.DataType.Name = "Memo") Or _
                (colPrimaryKey.DataType.Name = "HyperLink") Or _
                (colPrimaryKey.DataType.Name = "Guid") Or _
                (colPrimaryKey.DataType.Name = "Char") Or _
                (colPrimaryKey.DataType.Name = "datetime") Or _
                (colPrimaryKey.DataType.Name = "Date/Time") Or _
                (colPrimaryKey.DataType.Name = "Date") Or _
                (colPrimaryKey.DataType.Name = "Time") Or _
                (colPrimaryKey.DataType.Name = "Datetime") Then
                ' Text-like keys are quoted and have embedded single quotes doubled. For table
                ' Orders and key Code on a non-Access database this emits: SQL = "SELECT *,
                ' GetDate() AS snapshot_time FROM [Orders] WHERE [Code] = '" & Replace(Code, "'",
                ' "''") & "'". The variable name is the column name with spaces turned into
                ' underscores, matching the property GetMembers creates.
                strWork += vbCrLf + "			SQL = ""SELECT *," + myTime + " AS snapshot_time FROM [" & strTName & "] WHERE [" & _
                            colPrimaryKey.ColumnName & "] = '"" & Replace(" & _
                            Replace(colPrimaryKey.ColumnName, " ", "_") & ", ""'"", ""''"") & ""'"""


            Else
                ' Other keys are concatenated unquoted. For key "Order ID" this emits: SQL =
                ' "SELECT *, GetDate() AS snapshot_time FROM [Orders] WHERE [Order ID] = " &
                ' Order_ID & "". The trailing & "" closes the generated expression.
                strWork += vbCrLf + "			SQL = ""SELECT *," + myTime + " AS snapshot_time FROM [" & strTName & "] WHERE [" & _
                           colPrimaryKey.ColumnName & "] = "" & " & _
                           Replace(colPrimaryKey.ColumnName, " ", "_") & " & """""
            End If

            ' At run time the generated code throws when no row matches, and the message includes
            ' the SQL text. Otherwise it reads only row 0.
            strWork += vbCrLf + "			    myTable = myDataLib.GetDataTable(SQL)"
            strWork += vbCrLf + "		        If myTable.Rows.Count < 1 Then"
            strWork += vbCrLf + "			        Dim myErr As New Exception()"
            strWork += vbCrLf + "			        Throw New Exception(""Record not found in database! "" & vbCrLf & vbCrLf & ""SQL -> "" & SQL, myErr)"
            strWork += vbCrLf + "		        End If"
            ' Appending "" turns the value into a String for the String field snapshot_time that
            ' GetMembers declares.
            strWork += vbCrLf + "                  snapshot_time = myTable.Rows(0).Item(""snapshot_time"") & """""

            ' *** Populate local variables
            For Each myColumn In myTable.Columns
                ' *** Handle fields based on datatype
                If (myColumn.DataType.Name = "Boolean") Or _
                    (myColumn.DataType.Name = "Bit") Then
                    ' Boolean and Bit columns get 0 for a database null and CBool of the value
                    ' otherwise.
                    strWork += vbCrLf + "                      " + Replace(myColumn.ColumnName, " ", "_") + " = IIf(IsDBNull(myTable.Rows(0).Item(""" & _
                       myColumn.ColumnName & """)), 0, " & _
                       "CBool(myTable.Rows(0).Item(""" & myColumn.ColumnName & """)) ) "

                ElseIf (myColumn.DataType.Name <> "Image") And _
                        (myColumn.DataType.Name <> "Binary") And _
                        (myColumn.DataType.Name <> "Byte[]") Then
                    ' Image, Binary and Byte[] columns get no assignment, so their generated
                    ' properties keep their defaults after GetRecord. Because of Option Compare
                    ' Text, a column named Password or PASSWORD also takes this branch and is
                    ' passed through QuareRixEncrypt.
                    If (myColumn.ColumnName = "password") Then
                        strWork += vbCrLf + "                  " + Replace(myColumn.ColumnName, " ", "_") + " = QuareRixEncrypt(myTable.Rows(0).Item(""" & _
                           myColumn.ColumnName & """)) & """""
                    Else
                        If (myColumn.DataType.Name = "String") Or _
                            (myColumn.DataType.Name = "Guid") Or _
                            (myColumn.DataType.Name = "Char") Or _
                            (myColumn.DataType.Name = "DateTime") Then
                            ' ToString & "" yields text for String, Guid, Char and DateTime
                            ' columns, the same four types GetMembers declares As String.
                            strWork += vbCrLf + "                  " + Replace(myColumn.ColumnName, " ", "_") + " = myTable.Rows(0).Item(""" & _
                                myColumn.ColumnName & """).ToString & """""
                        Else
                            ' Any other type gets 0 for null and the raw value otherwise, which
                            ' the property setter then converts to its declared type.
                            strWork += vbCrLf + "                  " + Replace(myColumn.ColumnName, " ", "_") + " = IIf(IsDBNull(myTable.Rows(0).Item(""" & _
                               myColumn.ColumnName & """)), 0, " & _
                               "myTable.Rows(0).Item(""" & myColumn.ColumnName & """)) "
                        End If
                    End If
                End If
            Next
            strWork += vbCrLf + "	    "
            strWork += vbCrLf + "	    Catch ex As Exception"
            strWork += vbCrLf + "		    ' // some error occured. Bubble it to caller and encapsulate Exception object"
            ' The generated handler wraps any failure with the class name built as "cls" plus the
            ' table name, and keeps the inner exception.
            strWork += vbCrLf + "		    Throw New Exception(""cls" & strTName & "::GetRecord::Error occured."" & ex.message, ex)"
            strWork += vbCrLf + "	    Finally"
            ' The generated Finally disposes the loaded DataTable whether the load succeeded or
            ' threw.
            strWork += vbCrLf + "		    If Not myTable Is Nothing Then myTable.Dispose()"
            strWork += vbCrLf + "	    End Try"
            strWork += vbCrLf + "  End Sub"

        Catch ex As Exception
            ' *** Pass the error on
            ShowError(ex, "GetRecord")
        End Try

        ' *** Return generated code
        Return strWork
    End Function 'GetRecord

    ''' <summary>
    ''' Builds three separate buffers in one pass over the columns, then joins them in a fixed
    ''' order: fields, events (only when boolUseEvents is True), properties, and last the
    ''' snapshot_time field that GetRecord's output writes to.
    ''' </summary>
    Private Function GetMembers(ByVal myTable As DataTable, _
       ByVal strTName As String, _
       ByVal boolUseEvents As Boolean) As String
        ' *** Declare variables
        Dim myColumn As DataColumn

        Dim strWork As String
        Dim strEvents As String
        Dim strProperties As String

        Try
            ' Every column yields one m_ field and one property. The property name is the column
            ' name with spaces replaced by underscores, so "Unit Price" becomes Unit_Price and
            ' m_Unit_Price.
            For Each myColumn In myTable.Columns
                ' *** Create member variables

                ' *** Add change event
                If (boolUseEvents = True) Then
                    ' Each property setter raises the event declared here, so the event and setter
                    ' lines must use the same underscored name.
                    strEvents += vbCrLf + "    Public Event " + Replace(myColumn.ColumnName, " ", "_") + "_Changed As EventHandler"
                End If

                ' *** Treat depending on datatype
                If (myColumn.DataType.Name = "String") Or _
                    (myColumn.DataType.Name = "Guid") Or _
                    (myColumn.DataType.Name = "Char") Or _
                    (myColumn.DataType.Name = "DateTime") Then
                    ' The trailing comment on each field records the DataType.Name it came from,
                    ' e.g. "Private m_Code as String = "" 'String".
                    strWork += vbCrLf + "    Private m_" + Replace(myColumn.ColumnName, " ", "_") + " as String = """" '" + myColumn.DataType.Name

                    ' *** Create property
                    strProperties += vbCrLf + "    Public Property " + Replace(myColumn.ColumnName, " ", "_") + "() As String"
                    strProperties += vbCrLf + "        Get"
                    strProperties += vbCrLf + "            Return m_" + Replace(myColumn.ColumnName, " ", "_")
                    strProperties += vbCrLf + "        End Get"
                    strProperties += vbCrLf + "        Set(ByVal Value As String)"
                    strProperties += vbCrLf + "            m_" + Replace(myColumn.ColumnName, " ", "_") + " = Value"
                    If (boolUseEvents = True) Then
                        strProperties += vbCrLf + "            RaiseEvent " + Replace(myColumn.ColumnName, " ", "_") + "_Changed(Me, New EventArgs())"
                    End If
                    strProperties += vbCrLf + "        End Set"
                    strProperties += vbCrLf + "    End Property"
                ElseIf (myColumn.DataType.Name = "Money") Or _
                   (myColumn.DataType.Name = "Currency") Or _
                   (myColumn.DataType.Name = "Decimal") Then
                    ' Example: a Decimal column "Unit Price" yields "Private m_Unit_Price as
                    ' Decimal = 0 'Decimal" and a Unit_Price() As Decimal property.
                    strWork += vbCrLf + "    Private m_" + Replace(myColumn.ColumnName, " ", "_") + " as Decimal = 0 '" + myColumn.DataType.Name

                    ' *** Create property
                    strProperties += vbCrLf + "    Public Property " + Replace(myColumn.ColumnName, " ", "_") + "() As Decimal"
                    strProperties += vbCrLf + "        Get"
                    strProperties += vbCrLf + "            Return m_" + Replace(myColumn.ColumnName, " ", "_")
                    strProperties += vbCrLf + "        End Get"
                    strProperties += vbCrLf + "        Set(ByVal Value As Decimal)"
                    strProperties += vbCrLf + "            m_" + Replace(myColumn.ColumnName, " ", "_") + " = Value"
                    If (boolUseEvents = True) Then
                        strProperties += vbCrLf + "            RaiseEvent " + Replace(myColumn.ColumnName, " ", "_") + "_Changed(Me, New EventArgs())"
                    End If
                    strProperties += vbCrLf + "        End Set"
                    strProperties += vbCrLf + "    End Property"
                ElseIf (myColumn.DataType.Name = "Double") Or _
                   (myColumn.DataType.Name = "Single") Then
                    ' Single columns are widened to Double fields and properties.
                    strWork += vbCrLf + "    Private m_" + Replace(myColumn.ColumnName, " ", "_") + " as Double  = 0 '" + myColumn.DataType.Name

                    ' *** Create property
                    strProperties += vbCrLf + "    Public Property " + Replace(myColumn.ColumnName, " ", "_") + "() As Double"
                    strProperties += vbCrLf + "        Get"
                    strProperties += vbCrLf + "            Return m_" + Replace(myColumn.ColumnName, " ", "_")
                    strProperties += vbCrLf + "        End Get"
                    strProperties += vbCrLf + "            Set(ByVal Value As Double)"
                    strProperties += vbCrLf + "            m_" + Replace(myColumn.ColumnName, " ", "_") + " = Value"
                    If (boolUseEvents = True) Then
                        strProperties += vbCrLf + "            RaiseEvent " + Replace(myColumn.ColumnName, " ", "_") + "_Changed(Me, New EventArgs())"
                    End If
                    strProperties += vbCrLf + "        End Set"
                    strProperties += vbCrLf + "    End Property"

                ElseIf (myColumn.DataType.Name = "Boolean") Or _
                    (myColumn.DataType.Name = "Bit") Then
                    ' The setter passes the value through CBool before storing it.
                    strWork += vbCrLf + "    Private m_" + Replace(myColumn.ColumnName, " ", "_") + " as Boolean = False '" + myColumn.DataType.Name

                    ' *** Create property
                    strProperties += vbCrLf + "    Public Property " + Replace(myColumn.ColumnName, " ", "_") + "() As Boolean"
                    strProperties += vbCrLf + "        Get"
                    strProperties += vbCrLf + "            Return m_" + Replace(myColumn.ColumnName, " ", "_")
                    strProperties += vbCrLf + "        End Get"
                    strProperties += vbCrLf + "        Set(ByVal Value As Boolean)"
                    strProperties += vbCrLf + "            m_" + Replace(myColumn.ColumnName, " ", "_") + " = cbool(Value)"
                    If (boolUseEvents = True) Then
                        strProperties += vbCrLf + "       RaiseEvent " + Replace(myColumn.ColumnName, " ", "_") + "_Changed(Me, New EventArgs())"
                    End If
                    strProperties += vbCrLf + "        End Set"
                    strProperties += vbCrLf + "    End Property"
                Else
                    ' Every type not matched above, including integers and Byte[], becomes a Long
                    ' field and property initialized to 0.
                    strWork += vbCrLf + "    Private m_" + Replace(myColumn.ColumnName, " ", "_") + " as Long = 0 '" + myColumn.DataType.Name

                    ' *** Create property
                    strProperties += vbCrLf + "    Public Property " + Replace(myColumn.ColumnName, " ", "_") + "() As Long"
                    strProperties += vbCrLf + "        Get"
                    strProperties += vbCrLf + "            Return m_" + Replace(myColumn.ColumnName, " ", "_")
                    strProperties += vbCrLf + "        End Get"
                    strProperties += vbCrLf + "        Set(ByVal Value As Long)"
                    strProperties += vbCrLf + "            m_" + Replace(myColumn.ColumnName, " ", "_") + " = Value"
                    If (boolUseEvents = True) Then
                        strProperties += vbCrLf + "            RaiseEvent " + Replace(myColumn.ColumnName, " ", "_") + "_Changed(Me, New EventArgs())"
                    End If
                    strProperties += vbCrLf + "        End Set"
                    strProperties += vbCrLf + "    End Property"
                End If
            Next

            ' *** Add events
            If (boolUseEvents = True) Then
                ' strEvents is only filled when events are on, and it is only appended under the
                ' same condition.
                strWork += vbCrLf + strEvents
            End If

            ' *** Add properties
            strWork += vbCrLf + strProperties
            ' snapshot_time is private with no property, so only code inside the generated class,
            ' such as GetRecord, can set it.
            strWork += vbCrLf + "    Private snapshot_time As String"

        Catch ex As Exception
            ' *** Pass the error on
            ShowError(ex, "GetMembers")
        End Try

        ' *** Return generated code
        Return strWork
    End Function 'GetMembers

    ''' <summary>
    ''' Has no declared return type, so it returns Object. Lays out one row per column: label at
    ''' left 32px, input at left 170px, 32px apart vertically, with tab order following column
    ''' order.
    ''' </summary>
    Private Function GetWebUI_ASPX_Defs(ByVal myTable As DataTable, _
      ByVal strTName As String, _
          ByVal colPrimaryKey As DataColumn)
        'Returns ASPX code

        Dim myColumn As DataColumn
        Dim strWork
        ' pos feeds the Z-INDEX values and curtop the TOP values. Both are incremented before use,
        ' so the first row gets Z-INDEX 301 and TOP 72px.
        Dim pos As Long = 300
        Dim tabIndex As Long
        Dim curtop As Long = 40

        tabIndex = 0

        Try

            ' The accumulator is untyped, so it starts as a String before any += appends text to
            ' it.
            strWork = ""

            ' The label and the input of one column share the same Z-INDEX and TOP. With three
            ' columns, the rows sit at 72, 104 and 136px with Z-INDEX 301 to 303.
            For Each myColumn In myTable.Columns
                pos = pos + 1
                curtop = curtop + 32
                tabIndex = tabIndex + 1
                ' *** Handle fields based on datatype
                If (myColumn.DataType.Name = "Boolean") Or _
                    (myColumn.DataType.Name = "Bit") Then
                    ' Boolean and Bit columns get a CheckBox with id chk plus the underscored
                    ' name. All other columns get a TextBox with id txt plus that name.
                    strWork += vbCrLf + "<asp:Label id=""lbl" + Replace(myColumn.ColumnName, " ", "_") + """ style=""Z-INDEX: " + pos.ToString + "; LEFT: 32px; POSITION: absolute; TOP: " + curtop.ToString + "px"" runat=""server"" Height=""22px"" Width=""130px"">" + Replace(myColumn.ColumnName, " ", " ") + " :</asp:Label>"
                    strWork += vbCrLf + "<asp:CheckBox id=""chk" + Replace(myColumn.ColumnName, " ", "_") + """ style=""Z-INDEX: " + pos.ToString + "; LEFT: 170px; POSITION: absolute; TOP: " + curtop.ToString + "px"" runat=""server""  ToolTip=""" + Replace(myColumn.ColumnName, " ", "_") + """ Text=""" + myColumn.ColumnName + """ tabIndex=""" & tabIndex & """></asp:CheckBox>"
                Else
                    strWork += vbCrLf + "<asp:Label id=""lbl" + Replace(myColumn.ColumnName, " ", "_") + """ style=""Z-INDEX: " + pos.ToString + "; LEFT: 32px; POSITION: absolute; TOP: " + curtop.ToString + "px"" runat=""server"" Height=""22px"" Width=""130px"">" + myColumn.ColumnName + " :</asp:Label>"
                    strWork += vbCrLf + "<asp:TextBox id=""txt" + Replace(myColumn.ColumnName, " ", "_") + """ style=""Z-INDEX: " + pos.ToString + "; LEFT: 170px; POSITION: absolute; TOP: " + curtop.ToString + "px"" runat=""server"" Width=""240px""   ToolTip=""" + myColumn.ColumnName + """ tabIndex=""" & tabIndex & """></asp:TextBox>"
                End If
            Next
            ' Leaves one 32px gap below the last row for the status label. With three columns it
            ' sits at 168px with Z-INDEX 304.
            curtop = curtop + 32

            pos = pos + 1
            strWork += vbCrLf + "<asp:Label id=""txtCODEGen_Status"" style=""Z-INDEX: " + pos.ToString + "; LEFT: 40px; POSITION: absolute; TOP: " + curtop.ToString + "px"" runat=""server"" Width=""504px"" Height=""56px"" ForeColor=""#C00000""></asp:Label>"
            pos = pos + 1
            ' The Save and Delete buttons sit 64px below the status label (232px with three
            ' columns) and take the next two Z-INDEX values, 305 and 306.
            strWork += vbCrLf + "<asp:Button id=""cmdSave"" style=""Z-INDEX: " + pos.ToString + "; LEFT: 32px; POSITION: absolute; TOP: " + (curtop + 64).ToString + "px"" runat=""server"" Width=""80px"" Height=""32px"" Text=""Save""></asp:Button>"
            pos = pos + 1
            strWork += vbCrLf + "<asp:Button id=""cmdDelete"" style=""Z-INDEX: " + pos.ToString + "; LEFT: 120px; POSITION: absolute; TOP: " + (curtop + 64).ToString + "px"" runat=""server"" Width=""80px"" Height=""32px"" Text=""Delete""></asp:Button>"
            ' The hidden, disabled txtHKey box has a fixed position and Z-INDEX that do not depend
            ' on the column count.
            strWork += vbCrLf + "<asp:TextBox id=""txtHKey"" style=""Z-INDEX: 143; LEFT: 8px; POSITION: absolute; TOP: 8px"" runat=""server"" Width=""24px"" Enabled=""False"" Visible=""False""></asp:TextBox>"

        Catch ex As Exception
            ShowError(ex, "GetWebUI_ASPX_Defs")
        End Try

        ' After a caught exception, the markup built up to the failing column is still returned.
        Return strWork

    End Function

#End Region 'Class Private Methods

End Class
