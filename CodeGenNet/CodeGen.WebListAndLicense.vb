Option Compare Text
Option Strict Off
Option Explicit On 

Imports System.Data.SqlClient
Imports System.Data.Oledb
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.CodeDom
Imports System.CodeDom.Compiler
Imports Microsoft.CSharp
Imports CodeGenDataLib

Partial Public Class CodeGen


#Region " Generate simple Web UI List "

    ''' <summary>
    ''' Builds the list page for one table as a single string, using the function name as the
    ''' accumulator; it starts as Nothing, so the first &amp;= yields just the added text.
    ''' strCodeType picks what is emitted: "All" gives directives, an inline server script and the
    ''' HTML; "HTML" gives directives, a script tag pointing at a separate code file, and the HTML;
    ''' "Code" gives only the script body. Any other value leaves the result as Nothing.
    ''' </summary>
    Public Function GetWebUI_List_ASPX_All( _
    ByVal myTable As DataTable, _
    ByVal colPrimaryKey As DataColumn, _
    ByVal strTName As String, _
    ByVal strServerName As String, _
    ByVal strCatalog As String, _
    ByVal strUID As String, _
    ByVal strPassword As String, _
    ByVal strCodeType As String, _
    ByVal strProj As String, _
    ByVal strDBFilename As String, _
    ByVal strRunTimeConn As String) As String

        ' An empty or missing mode falls back to "All". Under Option Compare Text the mode checks
        ' below are case-insensitive, so "html" selects the HTML branch too.
        If Len(strCodeType) < 1 Then strCodeType = "All"

        ' "All" and "HTML" both start with the page directive and the same namespace imports. They
        ' differ only in how the server code is attached: inline further down for "All", by file
        ' reference for "HTML".
        If strCodeType = "All" Then


            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ Page Language=" & Chr(34) & "VB" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System.Text" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System.Security.Cryptography" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System.Data" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System.Data.Oledb" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System.Data.SqlClient" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System.Web.UI" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System.Web.UI.WebControls" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System.Web.UI.HtmlControls" & Chr(34) & " %>"

        ElseIf strCodeType = "HTML" Then
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ Page Language=" & Chr(34) & "VB" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System.Text" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System.Security.Cryptography" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System.Data" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System.Data.Oledb" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System.Data.SqlClient" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System.Web.UI" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System.Web.UI.WebControls" & Chr(34) & " %>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<%@ import Namespace=" & Chr(34) & "System.Web.UI.HtmlControls" & Chr(34) & " %>"
            ' The code file name comes from the table name with spaces turned into underscores
            ' plus "_list.aspx.vb". For example, table "Sales Items" gives
            ' "Sales_Items_list.aspx.vb". The opening and closing script tags are both written
            ' here, so this mode never carries the code inline.
            GetWebUI_List_ASPX_All &= vbCrLf & "<script runat=" & Chr(34) & "server" & Chr(34) & " src=" & Chr(34) & Replace(strTName, " ", "_") & "_list.aspx.vb" & Chr(34) & ">"
            GetWebUI_List_ASPX_All &= vbCrLf & "</script>"
        End If

        ' The code section is built for "All" and "Code". Only "All" wraps it in script tags, here
        ' and in the matching check further down. "Code" output is therefore bare VB that can
        ' stand alone as the contents of a separate source file.
        If strCodeType = "All" Or strCodeType = "Code" Then

            If strCodeType = "All" Then
                GetWebUI_List_ASPX_All &= vbCrLf & "<script runat=" & Chr(34) & "server" & Chr(34) & ">"
            End If

            ' This region opens before the data layer code and closes only after the business
            ' class's own region has ended. The business object region is therefore nested inside
            ' it, and the two #End Region lines further down must stay paired in that order.
            GetWebUI_List_ASPX_All &= vbCrLf & "#Region " & Chr(34) & " CodeGen.NET RAD Tool generated code: " & "DataLib " & Chr(34)


            ' The connection details, the DBType setting and the closing True flag are passed
            ' straight through, so the page carries its own data access class ahead of the
            ' business object.
            GetWebUI_List_ASPX_All &= vbCrLf & GetDataLib_Code(myTable, strTName, False, strServerName, _
            strCatalog, strUID, strPassword, strProj, strDBFilename, DBType, strRunTimeConn, True)

            GetWebUI_List_ASPX_All &= vbCrLf
            GetWebUI_List_ASPX_All &= vbCrLf & "#Region " & Chr(34) & " CodeGen.NET RAD Tool generated code: " & "BusinessLayerObject -" & strTName & " " & Chr(34)
            ' The business class is named "cls" plus the table name with spaces replaced. The
            ' members, security helpers, insert, update, record loader and key generator are
            ' appended inside it in that order, and the class is closed before its region ends.
            GetWebUI_List_ASPX_All &= vbCrLf & "    Public Class " & "cls" & Replace(strTName, " ", "_")
            GetWebUI_List_ASPX_All &= vbCrLf & Get_Module_Comment_Header(strProj, "Business Objects")
            GetWebUI_List_ASPX_All &= vbCrLf & GetMembers(myTable, strTName, True)
            GetWebUI_List_ASPX_All &= vbCrLf & vbCrLf & GetSecurity_Functions()
            GetWebUI_List_ASPX_All &= vbCrLf & vbCrLf & GetTheInsert(myTable, strTName, DBType)
            GetWebUI_List_ASPX_All &= vbCrLf & vbCrLf & GetTheUpdate(myTable, strTName, colPrimaryKey, DBType)
            GetWebUI_List_ASPX_All &= vbCrLf & vbCrLf & GetRecord(myTable, strTName, colPrimaryKey, DBType)
            ' GetEntityID adds a Set<table>ID function. It queries the highest key plus one, so
            ' the business class can produce a next numeric key.
            GetWebUI_List_ASPX_All &= vbCrLf & vbCrLf & GetEntityID(myTable, strTName, colPrimaryKey)
            GetWebUI_List_ASPX_All &= vbCrLf & "End Class"
            GetWebUI_List_ASPX_All &= vbCrLf & "#End Region "

            GetWebUI_List_ASPX_All &= vbCrLf
            GetWebUI_List_ASPX_All &= vbCrLf & "#End Region "


            GetWebUI_List_ASPX_All &= vbCrLf & "#Region " & Chr(34) & " CodeGen.NET RAD Tool generated code: " & "WebUIFunctions " & Chr(34)

            GetWebUI_List_ASPX_All &= vbCrLf & "    '"
            GetWebUI_List_ASPX_All &= vbCrLf & "    '   Determines whether we are in Edit Mode or not for the Grid"
            GetWebUI_List_ASPX_All &= vbCrLf & "    '"
            ' This is a page-level flag reset on each request. CheckIsEditing sets it when a grid
            ' command arrives while a row is in edit mode and that command is neither Cancel nor
            ' Update. The Edit and Delete handlers then do nothing for that request.
            GetWebUI_List_ASPX_All &= vbCrLf & "    Dim isEditing As Boolean = False"

            Dim strAppCode As String
            strAppCode = "" & strRunTimeConn & ""


            ' The grid is bound only on the first request. Later postbacks rely on the grid's view
            ' state, and only the paging, sorting, edit, cancel and delete handlers rebind it.
            GetWebUI_List_ASPX_All &= vbCrLf & "    Sub Page_Load(Sender As Object, E As EventArgs)"

            GetWebUI_List_ASPX_All &= vbCrLf & "    try"

            GetWebUI_List_ASPX_All &= vbCrLf & "        If Not Page.IsPostBack Then"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "            ' Databind the data grid on the first request only"
            GetWebUI_List_ASPX_All &= vbCrLf & "            ' (on postback, rebind only in paging and sorting commands)"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "            BindGrid()"
            GetWebUI_List_ASPX_All &= vbCrLf & "        End If"

            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        catch exc as exception"
            ' Every generated handler catches its own exceptions and redirects to system_msg.aspx
            ' with the URL-encoded message. The text must be encoded because it travels in the
            ' query string.
            GetWebUI_List_ASPX_All &= vbCrLf & "             Page.Response.Redirect(" & Chr(34) & "system_msg.aspx?msg=" & Chr(34) & " & Server.URLEncode(exc.message))"
            GetWebUI_List_ASPX_All &= vbCrLf & "        end try"

            GetWebUI_List_ASPX_All &= vbCrLf & "    End Sub"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "    Sub DataGrid_Page(Sender As Object, e As DataGridPageChangedEventArgs)"
            GetWebUI_List_ASPX_All &= vbCrLf & "    try"
            ' The grid's page index is set from the requested page before rebinding, so BindGrid
            ' fills the grid starting at that page.
            GetWebUI_List_ASPX_All &= vbCrLf & "        DataGrid1.CurrentPageIndex = e.NewPageIndex"
            GetWebUI_List_ASPX_All &= vbCrLf & "        BindGrid()"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        catch exc as exception"
            GetWebUI_List_ASPX_All &= vbCrLf & "             Page.Response.Redirect(" & Chr(34) & "system_msg.aspx?msg=" & Chr(34) & " & Server.URLEncode(exc.message))"
            GetWebUI_List_ASPX_All &= vbCrLf & "        end try"
            GetWebUI_List_ASPX_All &= vbCrLf & "    End Sub"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "    Sub DataGrid_Sort(Sender As Object, e As DataGridSortCommandEventArgs)"
            GetWebUI_List_ASPX_All &= vbCrLf & "    try"
            ' A new sort sends the user back to the first page, so the view starts at the top of
            ' the re-ordered list rather than at an arbitrary middle page.
            GetWebUI_List_ASPX_All &= vbCrLf & "        DataGrid1.CurrentPageIndex = 0"
            GetWebUI_List_ASPX_All &= vbCrLf & "        SortField = e.SortExpression"
            GetWebUI_List_ASPX_All &= vbCrLf & "        BindGrid()"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        catch exc as exception"
            GetWebUI_List_ASPX_All &= vbCrLf & "             Page.Response.Redirect(" & Chr(34) & "system_msg.aspx?msg=" & Chr(34) & " & Server.URLEncode(exc.message))"
            GetWebUI_List_ASPX_All &= vbCrLf & "        end try"
            GetWebUI_List_ASPX_All &= vbCrLf & "    End Sub"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "    '---------------------------------------------------------"
            GetWebUI_List_ASPX_All &= vbCrLf & "    '"
            GetWebUI_List_ASPX_All &= vbCrLf & "    ' Helpers"
            GetWebUI_List_ASPX_All &= vbCrLf & "    '"
            GetWebUI_List_ASPX_All &= vbCrLf & "    ' use a property to keep track of the sort field, and"
            GetWebUI_List_ASPX_All &= vbCrLf & "    ' save it in viewstate between postbacks"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            ' The sort field lives in ViewState so it survives postbacks. The getter returns an
            ' empty string when no sort has been chosen, and BindGrid uses that empty value to
            ' choose the default ordering.
            GetWebUI_List_ASPX_All &= vbCrLf & "    Property SortField() As String"
            GetWebUI_List_ASPX_All &= vbCrLf & "        Get"
            GetWebUI_List_ASPX_All &= vbCrLf & "            Dim o As Object = ViewState(" & Chr(34) & "SortField" & Chr(34) & ")"
            GetWebUI_List_ASPX_All &= vbCrLf & "            If o Is Nothing Then"
            GetWebUI_List_ASPX_All &= vbCrLf & "                Return String.Empty"
            GetWebUI_List_ASPX_All &= vbCrLf & "            End If"
            GetWebUI_List_ASPX_All &= vbCrLf & "            Return CStr(o)"
            GetWebUI_List_ASPX_All &= vbCrLf & "        End Get"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        Set(ByVal Value As String)"
            GetWebUI_List_ASPX_All &= vbCrLf & "            ViewState(" & Chr(34) & "SortField" & Chr(34) & ") = Value"
            GetWebUI_List_ASPX_All &= vbCrLf & "        End Set"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "    End Property"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "    Sub BindGrid()"
            GetWebUI_List_ASPX_All &= vbCrLf & "    try"
            GetWebUI_List_ASPX_All &= vbCrLf & "        "
            GetWebUI_List_ASPX_All &= vbCrLf & "        Dim CommandText As String"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        If SortField = String.Empty Then"
            ' Get_SQL_Fields with a limit of 6 lists at most the first six table columns in
            ' bracketed form. For example, a table with eight columns selects only its first six.
            ' With no sort chosen, rows are ordered by the raw primary key column name in
            ' brackets.
            GetWebUI_List_ASPX_All &= vbCrLf & "            CommandText = " & Chr(34) & "select " & Get_SQL_Fields(myTable, colPrimaryKey, 6) & " from [" & strTName & "] order by [" & colPrimaryKey.ColumnName & "]" & Chr(34)
            GetWebUI_List_ASPX_All &= vbCrLf & "        Else"
            ' When a sort field exists, it is concatenated after "order by" in the generated page
            ' at run time. Its value is the sort expression the grid reports for the clicked
            ' column header.
            GetWebUI_List_ASPX_All &= vbCrLf & "            CommandText = " & Chr(34) & "select " & Get_SQL_Fields(myTable, colPrimaryKey, 6) & " from [" & strTName & "] order by  " & Chr(34) & " & SortField"
            GetWebUI_List_ASPX_All &= vbCrLf & "        End If"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        Dim myDataLib As New DataLib"
            GetWebUI_List_ASPX_All &= vbCrLf & "        'myDataLib.RuntimePath = Server.MapPath(" & Chr(34) & Chr(34) & ")"
            GetWebUI_List_ASPX_All &= vbCrLf & "        Dim ds As New DataSet"
            ' The rows are loaded into a DataSet table named "NewDS". The grid is then bound to
            ' the whole DataSet with no DataMember set, which makes the DataGrid use the DataSet's
            ' first table.
            GetWebUI_List_ASPX_All &= vbCrLf & "        myDataLib.FillDataset(CommandText, ds, " & Chr(34) & "NewDS" & Chr(34) & ")"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        DataGrid1.DataSource = ds"
            GetWebUI_List_ASPX_All &= vbCrLf & "        DataGrid1.DataBind()"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        catch exc as exception"
            GetWebUI_List_ASPX_All &= vbCrLf & "             Page.Response.Redirect(" & Chr(34) & "system_msg.aspx?msg=" & Chr(34) & " & Server.URLEncode(exc.message))"
            GetWebUI_List_ASPX_All &= vbCrLf & "        end try"
            GetWebUI_List_ASPX_All &= vbCrLf & "    End Sub"
            GetWebUI_List_ASPX_All &= vbCrLf & "    '"
            GetWebUI_List_ASPX_All &= vbCrLf & "    ' DataGrid Commands: Page, Sort, Edit, Update, Cancel, Delete"
            GetWebUI_List_ASPX_All &= vbCrLf & "    '"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "    Sub DataGrid_ItemCommand(Sender As Object, E As DataGridCommandEventArgs)"
            GetWebUI_List_ASPX_All &= vbCrLf & "    try"
            GetWebUI_List_ASPX_All &= vbCrLf & "        ' this event fires prior to all of the other commands"
            GetWebUI_List_ASPX_All &= vbCrLf & "        ' use it to provide a more graceful transition out of edit mode"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        CheckIsEditing(e.CommandName)"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        catch exc as exception"
            GetWebUI_List_ASPX_All &= vbCrLf & "             Page.Response.Redirect(" & Chr(34) & "system_msg.aspx?msg=" & Chr(34) & " & Server.URLEncode(exc.message))"
            GetWebUI_List_ASPX_All &= vbCrLf & "        end try"
            GetWebUI_List_ASPX_All &= vbCrLf & "    End Sub"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            ' EditItemIndex is -1 when no row is in edit mode. Only while a row is being edited
            ' does any other command flag the request, which stops the Edit and Delete handlers
            ' from acting and leaves that row in edit mode.
            GetWebUI_List_ASPX_All &= vbCrLf & "    Sub CheckIsEditing(commandName As String)"
            GetWebUI_List_ASPX_All &= vbCrLf & "    try"
            GetWebUI_List_ASPX_All &= vbCrLf & "        If DataGrid1.EditItemIndex <> -1 Then"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "            ' we are currently editing a row"
            GetWebUI_List_ASPX_All &= vbCrLf & "            If commandName <> " & Chr(34) & "Cancel" & Chr(34) & " And commandName <> " & Chr(34) & "Update" & Chr(34) & " Then"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "                ' user's edit changes (If any) will not be committed            "
            GetWebUI_List_ASPX_All &= vbCrLf & "                isEditing = True"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "            End If"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        End If"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        catch exc as exception"
            GetWebUI_List_ASPX_All &= vbCrLf & "             Page.Response.Redirect(" & Chr(34) & "system_msg.aspx?msg=" & Chr(34) & " & Server.URLEncode(exc.message))"
            GetWebUI_List_ASPX_All &= vbCrLf & "        end try"
            GetWebUI_List_ASPX_All &= vbCrLf & "    End Sub"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "    Sub DataGrid_Edit(Sender As Object, E As DataGridCommandEventArgs)"
            GetWebUI_List_ASPX_All &= vbCrLf & "    try"
            GetWebUI_List_ASPX_All &= vbCrLf & "        ' turn on editing for the selected row"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            ' Edit mode is switched on only when the request was not flagged by CheckIsEditing.
            ' The grid is then rebound so the chosen row renders in edit mode.
            GetWebUI_List_ASPX_All &= vbCrLf & "        If Not isEditing Then"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "            DataGrid1.EditItemIndex = e.Item.ItemIndex"
            GetWebUI_List_ASPX_All &= vbCrLf & "            BindGrid()"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        End If"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        catch exc as exception"
            GetWebUI_List_ASPX_All &= vbCrLf & "             Page.Response.Redirect(" & Chr(34) & "system_msg.aspx?msg=" & Chr(34) & " & Server.URLEncode(exc.message))"
            GetWebUI_List_ASPX_All &= vbCrLf & "        end try"
            GetWebUI_List_ASPX_All &= vbCrLf & "    End Sub"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "    Sub DataGrid_Cancel(Sender As Object, E As DataGridCommandEventArgs)"
            GetWebUI_List_ASPX_All &= vbCrLf & "    try"
            GetWebUI_List_ASPX_All &= vbCrLf & "        ' cancel editing"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            ' Setting EditItemIndex to -1 and rebinding leaves edit mode and discards any changes
            ' typed into the row.
            GetWebUI_List_ASPX_All &= vbCrLf & "        DataGrid1.EditItemIndex = -1"
            GetWebUI_List_ASPX_All &= vbCrLf & "        BindGrid()"
            GetWebUI_List_ASPX_All &= vbCrLf & "        "
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        catch exc as exception"
            GetWebUI_List_ASPX_All &= vbCrLf & "             Page.Response.Redirect(" & Chr(34) & "system_msg.aspx?msg=" & Chr(34) & " & Server.URLEncode(exc.message))"
            GetWebUI_List_ASPX_All &= vbCrLf & "        end try"
            GetWebUI_List_ASPX_All &= vbCrLf & "    End Sub"

            GetWebUI_List_ASPX_All &= vbCrLf & "    Sub DataGrid_Delete(Sender As Object, E As DataGridCommandEventArgs)"
            GetWebUI_List_ASPX_All &= vbCrLf & "    try"
            GetWebUI_List_ASPX_All &= vbCrLf & "        ' delete the selected row"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        If Not isEditing Then"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "            ' the key value for this row is in the DataKeys collection"
            ' DataKeys holds one key per displayed row, filled from the grid's DataKeyField (the
            ' primary key column). Indexing it by the clicked item's ItemIndex gives that row's
            ' key as a string.
            GetWebUI_List_ASPX_All &= vbCrLf & "            Dim keyValue As String = CStr(DataGrid1.DataKeys(e.Item.ItemIndex))"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "            ' TODO: update the Command value for your application"


            ' This chooses how the key is embedded in the generated DELETE. Text-like and
            ' date-like type names get quotes, and under Option Compare Text "DateTime" matches
            ' "datetime". Any other type is embedded bare.
            If ((colPrimaryKey.DataType.Name = "String") Or (colPrimaryKey.DataType.Name = "Text") Or (colPrimaryKey.DataType.Name = "Memo") _
                Or (colPrimaryKey.DataType.Name = "HyperLink") Or (colPrimaryKey.DataType.Name = "Guid") Or (colPrimaryKey.DataType.Name = "Char") _
                Or (colPrimaryKey.DataType.Name = "datetime") Or (colPrimaryKey.DataType.Name = "Date/Time") Or (colPrimaryKey.DataType.Name = "Date") _
                Or (colPrimaryKey.DataType.Name = "Time") Or (colPrimaryKey.DataType.Name = "Datetime")) Then

                ' For quoted keys the generated code doubles each single quote before wrapping the
                ' value. For example, the key O'Neil becomes 'O''Neil' in the WHERE clause.
                GetWebUI_List_ASPX_All &= vbCrLf & "            Dim sSQL as string  =" & Chr(34) & "DELETE from [" & strTName & "] where [" & colPrimaryKey.ColumnName & "] ='" & Chr(34) & " & keyValue.Replace(" & Chr(34) & "'" & Chr(34) & ", " & Chr(34) & "''" & Chr(34) & ") & " & Chr(34) & "'" & Chr(34)
            Else
                ' Unquoted keys are appended as-is. The two trailing quote characters emit an
                ' empty string literal that ends the generated expression. For example, key 42 on
                ' table "Items" with key column "ID" yields DELETE from [Items] where [ID] =42.
                GetWebUI_List_ASPX_All &= vbCrLf & "            Dim sSQL as string  =" & Chr(34) & "DELETE from [" & strTName & "] where [" & colPrimaryKey.ColumnName & "] =" & Chr(34) & " & keyValue & " & Chr(34) & Chr(34)
            End If
            GetWebUI_List_ASPX_All &= vbCrLf
            GetWebUI_List_ASPX_All &= vbCrLf & "            Dim myDataLib As New DataLib"
            GetWebUI_List_ASPX_All &= vbCrLf & "            'myDataLib.RuntimePath = Server.MapPath(" & Chr(34) & Chr(34) & ")"
            GetWebUI_List_ASPX_All &= vbCrLf & "            myDataLib.ExecuteSQL(sSQL)"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "            ' rebind the grid"
            ' After a delete the grid returns to page 0 and leaves edit mode before rebinding.
            ' This keeps it from holding a page index or edit row that may no longer exist once
            ' the row count shrinks.
            GetWebUI_List_ASPX_All &= vbCrLf & "            DataGrid1.CurrentPageIndex = 0"
            GetWebUI_List_ASPX_All &= vbCrLf & "            DataGrid1.EditItemIndex = -1"
            GetWebUI_List_ASPX_All &= vbCrLf & "            BindGrid()"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        End If"
            GetWebUI_List_ASPX_All &= vbCrLf & "    "
            GetWebUI_List_ASPX_All &= vbCrLf & "        catch exc as exception"
            GetWebUI_List_ASPX_All &= vbCrLf & "             Page.Response.Redirect(" & Chr(34) & "system_msg.aspx?msg=" & Chr(34) & " & Server.URLEncode(exc.message))"
            GetWebUI_List_ASPX_All &= vbCrLf & "        end try"
            GetWebUI_List_ASPX_All &= vbCrLf & "    End Sub"
            GetWebUI_List_ASPX_All &= vbCrLf
            GetWebUI_List_ASPX_All &= vbCrLf & "#End Region "

            ' This closing script tag pairs with the opening tag written only in "All" mode, so
            ' "Code" output stays free of tags.
            If strCodeType = "All" Then
                GetWebUI_List_ASPX_All &= vbCrLf & "</script>"
            End If

        End If

        ' The markup is emitted for "All" and "HTML". In "HTML" mode the handlers it names
        ' (DataGrid_Delete, DataGrid_Page and the rest) must come from the referenced code file.
        If strCodeType = "All" Or strCodeType = "HTML" Then
            GetWebUI_List_ASPX_All &= vbCrLf & "<html>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<head>"
            GetWebUI_List_ASPX_All &= vbCrLf & "<link rel=" & Chr(34) & "stylesheet" & Chr(34) & " href=" & Chr(34) & "codegen_style.css" & Chr(34) & " type=" & Chr(34) & "text/css" & Chr(34) & ">"
            GetWebUI_List_ASPX_All &= vbCrLf & "<meta name=" & Chr(34) & "GENERATOR" & Chr(34) & " content=" & Chr(34) & "CodeGen.NET RAD Tool" & Chr(34) & ">"
            GetWebUI_List_ASPX_All &= vbCrLf & "<meta name=" & Chr(34) & "GENERATOR_URL" & Chr(34) & " content=" & Chr(34) & "http://www.product-site.example" & Chr(34) & ">"
            GetWebUI_List_ASPX_All &= vbCrLf & "</head>"
            GetWebUI_List_ASPX_All &= vbCrLf & "    <body style=" & Chr(34) & "FONT-FAMILY: arial" & Chr(34) & ">"
            GetWebUI_List_ASPX_All &= vbCrLf & "        <h2>Data Report&nbsp; "
            GetWebUI_List_ASPX_All &= vbCrLf & "        </h2>"
            GetWebUI_List_ASPX_All &= vbCrLf & "        <p align=" & Chr(34) & "left" & Chr(34) & ">"
            GetWebUI_List_ASPX_All &= vbCrLf & "        <font size=" & Chr(34) & "2" & Chr(34) & ">[ <a href=" & Chr(34) & "default.aspx" & Chr(34) & ">Home</a> ]</font> "
            ' "Add New Record" links to the single-record form page, named after the table with
            ' spaces replaced by underscores.
            GetWebUI_List_ASPX_All &= vbCrLf & "        <font size=" & Chr(34) & "2" & Chr(34) & ">[ <a href=" & Chr(34) & Replace(strTName, " ", "_") & ".aspx" & Chr(34) & ">Add New Record</a> ]</font> "
            GetWebUI_List_ASPX_All &= vbCrLf & "        <hr size=" & Chr(34) & "1" & Chr(34) & " />"
            GetWebUI_List_ASPX_All &= vbCrLf & "        </p>"
            GetWebUI_List_ASPX_All &= vbCrLf & "    <form runat=" & Chr(34) & "server" & Chr(34) & ">"
            ' The grid shows 12 rows per page and allows sorting, and its attributes wire the
            ' delete, paging, sort, item and cancel handlers by name. DataKeyField uses the raw
            ' column name, not the underscored one, because it must match the column name in the
            ' query result.
            GetWebUI_List_ASPX_All &= vbCrLf & "        <asp:datagrid id=" & Chr(34) & "DataGrid1" & Chr(34) & " runat=" & Chr(34) & "server" & Chr(34) & " width=" & Chr(34) & "80%" & Chr(34) & " CellSpacing=" & Chr(34) & "1" & Chr(34) & " GridLines=" & Chr(34) & "None" & Chr(34) & " CellPadding=" & Chr(34) & "3" & Chr(34) & " BackColor=" & Chr(34) & "White" & Chr(34) & " ForeColor=" & Chr(34) & "Black" & Chr(34) & " OnDeleteCommand=" & Chr(34) & "DataGrid_Delete" & Chr(34) & " OnPageIndexChanged=" & Chr(34) & "DataGrid_Page" & Chr(34) & " PageSize=" & Chr(34) & "12" & Chr(34) & " AllowPaging=" & Chr(34) & "True" & Chr(34) & " OnSortCommand=" & Chr(34) & "DataGrid_Sort" & Chr(34) & "  OnItemCommand=" & Chr(34) & "DataGrid_ItemCommand" & Chr(34) & "  OnCancelCommand=" & Chr(34) & "DataGrid_Cancel" & Chr(34) & " AllowSorting=" & Chr(34) & "True" & Chr(34) & "  DataKeyField=" & Chr(34) & colPrimaryKey.ColumnName & Chr(34) & ">"
            GetWebUI_List_ASPX_All &= vbCrLf & "            <HeaderStyle font-bold=" & Chr(34) & "True" & Chr(34) & " forecolor=" & Chr(34) & "White" & Chr(34) & " backcolor=" & Chr(34) & "#4A3C8C" & Chr(34) & "></HeaderStyle>"
            GetWebUI_List_ASPX_All &= vbCrLf & "            <PagerStyle horizontalalign=" & Chr(34) & "Right" & Chr(34) & "  position=" & Chr(34) & "TopAndBottom" & Chr(34) & " backcolor=" & Chr(34) & "#C6C3C6" & Chr(34) & " mode=" & Chr(34) & "NumericPages" & Chr(34) & "></PagerStyle>"
            GetWebUI_List_ASPX_All &= vbCrLf & "            <ItemStyle backcolor=" & Chr(34) & "#DEDFDE" & Chr(34) & "></ItemStyle>"

            GetWebUI_List_ASPX_All &= vbCrLf & "            <Columns>"
            ' The Details link places each row's key into the {0} slot of the URL. For example,
            ' key 17 on table "Sales Items" links to "Sales_Items.aspx?id=17".
            GetWebUI_List_ASPX_All &= vbCrLf & "                <asp:HyperLinkColumn Text=" & Chr(34) & "Details" & Chr(34) & " DataNavigateUrlField=" & Chr(34) & colPrimaryKey.ColumnName & Chr(34) & " DataNavigateUrlFormatString=" & Chr(34) & Replace(strTName, " ", "_") & ".aspx?id={0}" & Chr(34) & "></asp:HyperLinkColumn>"
            ' The CommandName "Delete" makes the grid raise its delete command, which reaches
            ' DataGrid_Delete after DataGrid_ItemCommand has run CheckIsEditing.
            GetWebUI_List_ASPX_All &= vbCrLf & "                <asp:ButtonColumn Text=" & Chr(34) & "Delete" & Chr(34) & " CommandName=" & Chr(34) & "Delete" & Chr(34) & "></asp:ButtonColumn>"
            GetWebUI_List_ASPX_All &= vbCrLf & "            </Columns>"
            GetWebUI_List_ASPX_All &= vbCrLf & "        </asp:datagrid>"
            GetWebUI_List_ASPX_All &= vbCrLf & "    </form>"
            GetWebUI_List_ASPX_All &= vbCrLf & "    <p align=" & Chr(34) & "left" & Chr(34) & "><font size=" & Chr(34) & "1" & Chr(34) & ">Generated by <a href=" & Chr(34) & "http://www.vendor-site.example" & Chr(34) & ">CodeGen.NET</a>™ RAD Tool </font></p>"
            GetWebUI_List_ASPX_All &= vbCrLf & "</body>"
            GetWebUI_List_ASPX_All &= vbCrLf & "</html>"
        End If
    End Function

    ''' <summary>
    ''' Returns a comma-separated list of bracketed column names in table order. When iMaxCols is
    ''' above zero, it stops after that many columns; zero or a negative value lists every column.
    ''' For columns A, B, C and a limit of 2, the result is "[A],[B]".
    ''' </summary>
    Public Function Get_SQL_Fields( _
    ByVal myTable As DataTable, _
    ByVal colPrimaryKey As DataColumn, _
    ByVal iMaxCols As Integer) As String

        Dim colLoop As DataColumn
        ' This counts the columns taken so far. It is compared with the limit only after the
        ' current column has been appended, so the limit is inclusive.
        Dim iCol As Integer
        Try

            iCol = 0
            For Each colLoop In myTable.Columns
                iCol = iCol + 1
                Get_SQL_Fields &= "[" & colLoop.ColumnName & "]" & ","
                If iMaxCols > 0 And iCol >= iMaxCols Then Exit For
            Next
            ' Each name is written with a trailing comma, and the last one is cut off here. A
            ' table with no columns leaves the result empty, so there is nothing to trim.
            If Right(Get_SQL_Fields, 1) = "," Then
                Get_SQL_Fields = Left(Get_SQL_Fields, Len(Get_SQL_Fields) - 1)
            End If
        Catch exc As Exception
            ' Any error is shown and the function still returns whatever list was built before the
            ' failure.
            ShowError(exc, "Get_SQL_ListView_Fields_Exclude_Starting_w_PK")
        End Try
    End Function

    ''' <summary>
    ''' Builds the home page: a table with one "Manage &lt;table&gt;" link per name, each pointing
    ''' at that table's list page.
    ''' </summary>
    Public Function GetWebUI_Default_htm( _
ByVal arrTablesDone As String) As String


        GetWebUI_Default_htm &= vbCrLf & "<html>"
        GetWebUI_Default_htm &= vbCrLf & "<head>"
        GetWebUI_Default_htm &= vbCrLf & "<link rel=" & Chr(34) & "stylesheet" & Chr(34) & " href=" & Chr(34) & "codegen_style.css" & Chr(34) & " type=" & Chr(34) & "text/css" & Chr(34) & ">"
        GetWebUI_Default_htm &= vbCrLf & "<meta name=" & Chr(34) & "GENERATOR" & Chr(34) & " content=" & Chr(34) & "CodeGen.NET RAD Tool" & Chr(34) & ">"
        GetWebUI_Default_htm &= vbCrLf & "<meta name=" & Chr(34) & "GENERATOR_URL" & Chr(34) & " content=" & Chr(34) & "http://www.product-site.example" & Chr(34) & ">"
        GetWebUI_Default_htm &= vbCrLf & "</head>"
        GetWebUI_Default_htm &= vbCrLf & "<body style=" & Chr(34) & "FONT-FAMILY: arial" & Chr(34) & ">"

        GetWebUI_Default_htm &= vbCrLf & "    <h2>Data Management Links&nbsp; "
        GetWebUI_Default_htm &= vbCrLf & "    </h2>"
        GetWebUI_Default_htm &= vbCrLf & "    <p align=" & Chr(34) & "left" & Chr(34) & ">"
        GetWebUI_Default_htm &= vbCrLf & "        <hr size=" & Chr(34) & "1" & Chr(34) & " />"
        GetWebUI_Default_htm &= vbCrLf & "    <table border=" & Chr(34) & "0" & Chr(34) & " width=" & Chr(34) & "47%" & Chr(34) & " class=" & Chr(34) & "codegen" & Chr(34) & ">"
        GetWebUI_Default_htm &= vbCrLf & "      <tr>"
        GetWebUI_Default_htm &= vbCrLf & "        <td width=" & Chr(34) & "100%" & Chr(34) & ">"
        GetWebUI_Default_htm &= vbCrLf & "          <h3 align=" & Chr(34) & "center" & Chr(34) & ">Data Management Links</h3>"
        GetWebUI_Default_htm &= vbCrLf & "        </td>"
        GetWebUI_Default_htm &= vbCrLf & "      </tr>"
        GetWebUI_Default_htm &= vbCrLf & "      <tr>"
        GetWebUI_Default_htm &= vbCrLf & "        <td width=" & Chr(34) & "100%" & Chr(34) & ">"
        GetWebUI_Default_htm &= vbCrLf & "          <hr>"
        GetWebUI_Default_htm &= vbCrLf & "        </td>"
        GetWebUI_Default_htm &= vbCrLf & "      </tr>"

        Dim iTable As Object

        Dim arrTables() As String
        ' The input is expected to end each table name with "@", as in "Orders@Sales Items@".
        ' Splitting that yields a trailing empty element, which the loop bound skips.
        arrTables = Split(arrTablesDone, "@")

        ' The loop stops one element short of the upper bound, so the element after the last "@"
        ' is never used. Empty segments, as in "A@@B@", are skipped by the length check.
        For iTable = 0 To UBound(arrTables) - 1
            If Len(arrTables(iTable)) > 0 Then
                GetWebUI_Default_htm &= vbCrLf & "      <tr>"
                ' The link target uses the underscored name plus "_list.aspx", while the visible
                ' text keeps the original name with its spaces.
                GetWebUI_Default_htm &= vbCrLf & "        <td width=" & Chr(34) & "100%" & Chr(34) & " align=" & Chr(34) & "center" & Chr(34) & "><a href=" & Chr(34) & Replace(arrTables(iTable), " ", "_") & "_list.aspx" & Chr(34) & "><font size=" & Chr(34) & "3" & Chr(34) & ">Manage " & arrTables(iTable) & "</font></a></td>"
                GetWebUI_Default_htm &= vbCrLf & "      </tr>"
            End If
        Next

        GetWebUI_Default_htm &= vbCrLf & "      <tr>"
        GetWebUI_Default_htm &= vbCrLf & "        <td width=" & Chr(34) & "100%" & Chr(34) & "></td>"
        GetWebUI_Default_htm &= vbCrLf & "      </tr>"
        GetWebUI_Default_htm &= vbCrLf & "      <tr>"
        GetWebUI_Default_htm &= vbCrLf & "        <td width=" & Chr(34) & "100%" & Chr(34) & "></td>"
        GetWebUI_Default_htm &= vbCrLf & "      </tr>"
        GetWebUI_Default_htm &= vbCrLf & "    </table>"
        GetWebUI_Default_htm &= vbCrLf & "    <p>"
        GetWebUI_Default_htm &= vbCrLf & "    </p>"
        GetWebUI_Default_htm &= vbCrLf & "</body>"
        GetWebUI_Default_htm &= vbCrLf & "</html>"
    End Function

#End Region

#Region " License Check "
    ''' <summary>
    ''' Returns False after showing a message box when the database or the table falls outside a
    ''' fixed allow-list; otherwise it returns True. An empty strDB skips the database check, and an
    ''' empty strTable skips the table check.
    ''' </summary>
    Public Function CheckLicense(ByVal strDB As String, ByVal sDBType As String, Optional ByVal strTable As String = "") As Boolean
        'Code below is for demo version

        If Len(strDB) > 0 Then
            ' For SQL Server, strDB is compared as a catalog name. Under Option Compare Text the
            ' comparison ignores case, so "PUBS" passes as well.
            If sDBType = DB_SQLSERVER Then
                If Not strDB = "pubs" And Not strDB = "Northwind" Then
                    MsgBox("This demo system is limited to the 'pubs' and 'northwind' database(s).", MsgBoxStyle.Critical)
                    Return False
                End If
            Else
                Dim strDBName As String
                ' Any other database type is treated as a file path, and only the part after the
                ' last directory separator is kept. When there is no separator, InStrRev returns 0
                ' and Mid starts at 1, so the whole string is used as the file name.
                strDBName = Mid(strDB, InStrRev(strDB, IO.Path.DirectorySeparatorChar, , CompareMethod.Text) + 1, Len(strDB))
                If Not LCase(strDBName) = "pubs.mdb" And Not LCase(strDBName) = "northwind.mdb" And Not LCase(strDBName) = "biblio.mdb" Then
                    MsgBox("This demo system is limited to the 'pubs' and 'northwind' database(s).", MsgBoxStyle.Critical)
                    Return False
                End If
            End If
        End If

        ' Table names are compared whole and case-insensitively against the fixed list. A name
        ' must match one entry exactly, including any spaces, to pass.
        If Len(strTable) > 0 Then
            If Not strTable = "titleauthand" And _
          Not strTable = "standes" And _
          Not strTable = "sales" And _
          Not strTable = "roysched" And _
          Not strTable = "discounts" And _
          Not strTable = "jobs" And _
          Not strTable = "pub_info" And _
          Not strTable = "employee" And _
          Not strTable = "authands" And _
          Not strTable = "publishers" And _
          Not strTable = "titles" And _
          Not strTable = "andders" And _
          Not strTable = "Products" And _
          Not strTable = "andder Details" And _
           Not strTable = "CustomerCustomerDemo" And _
           Not strTable = "CustomerDemographics" And _
           Not strTable = "Region" And _
           Not strTable = "Territandies" And _
           Not strTable = "EmployeeTerritandies" And _
           Not strTable = "Employees" And _
          Not strTable = "Categandies" And _
          Not strTable = "Customers" And _
          Not strTable = "Shippers" And _
          Not strTable = "Suppliers" And _
          Not strTable = "Categories" And _
          Not strTable = "authors" And _
          Not strTable = "stores" And _
          Not strTable = "titleauthor" And _
          Not strTable = "Orders" And _
          Not strTable = "Order Details" And _
          Not strTable = "Territories" And _
          Not strTable = "EmployeeTerritories" And _
          Not strTable = "Title Author" Then

                MsgBox("Table '" & strTable & "' is not part of the 'pubs' and 'northwind' database(s).", MsgBoxStyle.Critical)
                Return False
            End If

        End If
        ' This is reached only when every check that ran has passed, including the case where both
        ' inputs are empty.
        Return True
    End Function
#End Region 'License

End Class
