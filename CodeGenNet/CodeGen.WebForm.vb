Option Compare Text

Partial Public Class CodeGen

#Region " Web UI Generation Code "
    '   make sure the Primary Key is correctly  set for the table
    '
    '   argument strCodeType can be:
    '          ALL, HTML, CODE
    '   NOTE: This is used  mainly to simulate pseudo multiple inheritance
    '         for now with the ultimate goal of enable web user interfaces
    '         better access and use of business and data components.
    '
    Public Function GetWebUI_ASPX_HTML(ByVal myTable As DataTable, ByVal colPrimaryKey As DataColumn, ByVal strTName As String, ByVal strServerName As String, ByVal strCatalog As String, ByVal strUID As String, ByVal strPassword As String, ByVal strCodeType As String, ByVal strProj As String, ByVal strDBFilename As String, ByVal DBType As String, ByVal strRunTimeConn As String) As String

        ' Starts as Nothing, and VB's & operator treats Nothing as an empty string, so every line
        ' is appended as vbCrLf plus text and the returned markup begins with a line break. If
        ' strCodeType matches none of All, HTML or Code, no branch appends anything and the
        ' function returns Nothing.
        Dim myReturnStr As String
        ' Shared by the three column loops (SetFields, RetrieveFields and the HTML rows), which
        ' all walk myTable.Columns in the same order, so the controls and assignments come out in
        ' matching column order.
        Dim myColumn As DataColumn

        Dim myOriginalConnection As String
        myOriginalConnection = strRunTimeConn

        '
        '   if no strTypes passed in make sure All code is genrated
        '
        If Len(strCodeType) < 1 Then
            ' Len returns 0 for both an empty string and Nothing, so either one falls back to
            ' generating the full single-file page.
            strCodeType = "All"
        End If

        ' Option Compare Text makes these comparisons case-insensitive, so "ALL", "all" and "All"
        ' all take this branch, and "CODE" later matches "Code". Only All emits the Page
        ' directive; HTML mode emits imports without it.
        If strCodeType = "All" Then
            myReturnStr = myReturnStr & vbCrLf & "<%@ Page Language=""VB"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System.Text"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System.Security.Cryptography"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System.Data"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System.Data.Oledb"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System.Data.SqlClient"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System.Web.UI"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System.Web.UI.WebControls"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System.Web.UI.HtmlControls"" %>"
            myReturnStr = myReturnStr & vbCrLf

        ElseIf strCodeType = "HTML" Then
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System.Text"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System.Security.Cryptography"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System.Data"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System.Data.Oledb"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System.Data.SqlClient"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System.Web.UI"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System.Web.UI.WebControls"" %>"
            myReturnStr = myReturnStr & vbCrLf & "<%@ import Namespace=""System.Web.UI.HtmlControls"" %>"
            myReturnStr = myReturnStr & vbCrLf

            ' Points the server script at a separate code file named after the table, with spaces
            ' turned into underscores. For example, strTName "Order Details" gives
            ' src="Order_Details.aspx.vb". Code mode produces that file's contents.
            myReturnStr = myReturnStr & vbCrLf & "<script runat=""server"" src=""" & Replace(strTName, " ", "_") & ".aspx.vb"">"
            myReturnStr = myReturnStr & vbCrLf & "</script>"

        End If

        '
        '   Section that generates the Inline .aspx code for a web ui
        '
        If strCodeType = "All" Or strCodeType = "Code" Then

            ' In All mode the VB code is wrapped in a server script block inside the same page. In
            ' Code mode no script tags are written, so the caller gets bare VB for the separate
            ' .aspx.vb file.
            If strCodeType = "All" Then
                myReturnStr = myReturnStr & vbCrLf & "<script runat=""server"">"
            End If

            myReturnStr = myReturnStr & vbCrLf & "#Region "" CodeGen.NET RAD Tool generated code: DataLib """
            ' The data-access code sits inside its own #Region of the emitted page. It is placed
            ' before the business class, which comes next in the output.
            myReturnStr = myReturnStr & vbCrLf & GetDataLib_Code(myTable, strTName, _
                    False, strServerName, strCatalog, strUID, strPassword, strProj, _
                    strDBFilename, DBType, strRunTimeConn, True)
            myReturnStr = myReturnStr & vbCrLf & "#End Region "

            myReturnStr = myReturnStr & vbCrLf
            '   
            '   Section that generates the Business Layer Objects for a web ui
            '
            myReturnStr = myReturnStr & vbCrLf & "#Region "" CodeGen.NET RAD Tool generated code: BusinessLayerObject -" & strTName & " """
            ' The business class is named cls plus the underscored table name, e.g. "Order
            ' Details" gives clsOrder_Details. That is the same name used by the page-level
            ' instance declared in the WebUIFunctions region, so the two names must stay in step.
            myReturnStr = myReturnStr & vbCrLf & "    Public Class cls" & Replace(strTName, " ", "_")
            myReturnStr = myReturnStr & vbCrLf & Get_Module_Comment_Header(strProj, "Business Objects")
            myReturnStr = myReturnStr & vbCrLf & GetMembers(myTable, strTName, True)

            '   security functions can be used to create primary keys if neccessary
            myReturnStr = myReturnStr & vbCrLf & vbCrLf & GetSecurity_Functions()
            ' The page code emitted below calls InsertRecord, UpdateRecord, GetRecord and
            ' DeleteRecord on the instance. The text these helpers return must therefore define
            ' methods with exactly those names, or the generated page will not compile.
            myReturnStr = myReturnStr & vbCrLf & vbCrLf & GetTheInsert(myTable, strTName, DBType)
            myReturnStr = myReturnStr & vbCrLf & vbCrLf & GetTheUpdate(myTable, strTName, colPrimaryKey, DBType)
            myReturnStr = myReturnStr & vbCrLf & vbCrLf & GetRecord(myTable, strTName, colPrimaryKey, DBType)
            myReturnStr = myReturnStr & vbCrLf & vbCrLf & GetEntityID(myTable, strTName, colPrimaryKey)
            myReturnStr = myReturnStr & vbCrLf & "End Class"


            myReturnStr = myReturnStr & vbCrLf & "#End Region "
            myReturnStr = myReturnStr & vbCrLf

            ' This region holds the page event handlers and the helpers that move data between the
            ' form controls and the business object. It refers to control IDs written by the HTML
            ' section: txtKeyValue, txtCODEGen_Status, and txt or chk plus the column name.
            myReturnStr = myReturnStr & vbCrLf & "#Region "" CodeGen.NET RAD Tool generated code: WebUIFunctions """
            myReturnStr = myReturnStr & vbCrLf & "    '"
            myReturnStr = myReturnStr & vbCrLf & "    '   Variable to hold the current Business Object instance of my" & Replace(strTName, " ", "_")
            myReturnStr = myReturnStr & vbCrLf & "    '"
            ' One business object is created per page instance. Each handler first sets its key
            ' property and then calls a record method on it.
            myReturnStr = myReturnStr & vbCrLf & "    Dim my" & Replace(strTName, " ", "_") & " as new cls" & Replace(strTName, " ", "_")
            myReturnStr = myReturnStr & vbCrLf & "    "
            myReturnStr = myReturnStr & vbCrLf & "    Sub Page_Load(Sender As Object, E As EventArgs)"
            myReturnStr = myReturnStr & vbCrLf & "    "
            myReturnStr = myReturnStr & vbCrLf & "        try"
            myReturnStr = myReturnStr & vbCrLf & "            If Not Page.IsPostBack Then"
            myReturnStr = myReturnStr & vbCrLf & "                '"
            myReturnStr = myReturnStr & vbCrLf & "                ' Determine whether this is the first time we are initializing this page! If so load initial data."
            myReturnStr = myReturnStr & vbCrLf & "                '"
            ' On the first request the hidden key box is empty, so the key comes from the query
            ' string. For example, Order_Details.aspx?id=42 sets txtKeyValue to "42", loads that
            ' record and fills the form. With no id, the empty form is shown for a new entry.
            myReturnStr = myReturnStr & vbCrLf & "                If len(txtKeyValue.Text) < 1 then txtKeyValue.Text = Page.Request(""id"")"
            myReturnStr = myReturnStr & vbCrLf & "                If len(txtKeyValue.Text) > 0 then"
            myReturnStr = myReturnStr & vbCrLf & "                    '"
            myReturnStr = myReturnStr & vbCrLf & "                    '   Set Business Object's record ID and retrieve existing record data"
            myReturnStr = myReturnStr & vbCrLf & "                    '"
            ' The primary-key property name is the key column with spaces replaced. It must be set
            ' before GetRecord, which looks up the record on this key.
            myReturnStr = myReturnStr & vbCrLf & "                    my" & Replace(strTName, " ", "_") & "." & Replace(colPrimaryKey.ColumnName, " ", "_") & " = txtKeyValue.Text"
            ' GetRecord has to fill the object before SetFields runs, because SetFields only
            ' copies the object's current property values into the controls.
            myReturnStr = myReturnStr & vbCrLf & "                    my" & Replace(strTName, " ", "_") & ".GetRecord"
            myReturnStr = myReturnStr & vbCrLf & "    "
            myReturnStr = myReturnStr & vbCrLf & "                    txtCODEGen_Status.Text = ""Record reference: "" & txtKeyValue.Text"
            myReturnStr = myReturnStr & vbCrLf & "                    '"
            myReturnStr = myReturnStr & vbCrLf & "                    '   Call function to populate User Interface Controls"
            myReturnStr = myReturnStr & vbCrLf & "                    '"
            myReturnStr = myReturnStr & vbCrLf & "                    SetFields()"
            myReturnStr = myReturnStr & vbCrLf & "                else"
            myReturnStr = myReturnStr & vbCrLf & "                    txtCODEGen_Status.Text = ""Please enter new record!"""
            myReturnStr = myReturnStr & vbCrLf & "                end if"
            myReturnStr = myReturnStr & vbCrLf & "            End If"
            myReturnStr = myReturnStr & vbCrLf & "    "
            myReturnStr = myReturnStr & vbCrLf & "        catch exc as exception"
            ' Any failure during load sends the browser to system_msg.aspx. The exception text is
            ' URL-encoded into the msg query parameter, so spaces and ampersands in the message
            ' survive the trip.
            myReturnStr = myReturnStr & vbCrLf & "             Page.Response.Redirect(""system_msg.aspx?msg="" & Server.URLEncode(exc.message))"
            myReturnStr = myReturnStr & vbCrLf & "        end try"
            myReturnStr = myReturnStr & vbCrLf & "    "
            myReturnStr = myReturnStr & vbCrLf & "    End Sub"

            '   
            '   handle apostrophes in text data
            '
            myReturnStr = myReturnStr & vbCrLf & "        '"
            myReturnStr = myReturnStr & vbCrLf & "        '   Function to strip and fix data string that contain apostrophes"
            myReturnStr = myReturnStr & vbCrLf & "        '"
            ' Doubles every apostrophe so text can sit inside a single-quoted SQL literal. For
            ' example, O'Brien becomes O''Brien. The function is emitted into the page region,
            ' apart from the data-access and business-class code.
            myReturnStr = myReturnStr & vbCrLf & "        Private Function FixSQL(ByVal strIn As String) As String"
            myReturnStr = myReturnStr & vbCrLf & "           Return Replace(strIn,""'"", ""''"")"
            myReturnStr = myReturnStr & vbCrLf & "        End Function"
            myReturnStr = myReturnStr & vbCrLf & "        "
            '
            '   save record
            myReturnStr = myReturnStr & vbCrLf & "        Sub cmdSave_Click(sender As Object, e As EventArgs)"
            myReturnStr = myReturnStr & vbCrLf & "            try"
            ' An empty hidden key decides between insert and update at run time. Empty means the
            ' form has not yet been saved as a record.
            myReturnStr = myReturnStr & vbCrLf & "                If Len(txtKeyValue.Text) < 1 Then"
            myReturnStr = myReturnStr & vbCrLf & "                    RetrieveFields()"
            ' A typed key comes from its box; an AutoNumber key is set by the insert. The page then
            ' keeps the inserted record's key, so the next save updates it.
            If Not colPrimaryKey.AutoIncrement Then
                ' The AutoIncrement test runs when the page is generated, not when it runs. Pages
                ' for tables with typed keys contain this assignment; pages for AutoNumber tables
                ' do not.
                myReturnStr = myReturnStr & vbCrLf & "                    my" & Replace(strTName, " ", "_") & "." & Replace(colPrimaryKey.ColumnName, " ", "_") & " = txt" & Replace(colPrimaryKey.ColumnName, " ", "_") & ".Text"
            End If
            myReturnStr = myReturnStr & vbCrLf & "                    my" & Replace(strTName, " ", "_") & ".InsertRecord()"
            ' After InsertRecord the key is read back from the object's key property and stored in
            ' the hidden box. For this to hold the new value, the insert must put the key on the
            ' object.
            myReturnStr = myReturnStr & vbCrLf & "                    txtKeyValue.Text = my" & Replace(strTName, " ", "_") & "." & Replace(colPrimaryKey.ColumnName, " ", "_")
            myReturnStr = myReturnStr & vbCrLf & "                    txtCODEGen_Status.Text = ""Record inserted successfully."""
            myReturnStr = myReturnStr & vbCrLf & "                Else"
            myReturnStr = myReturnStr & vbCrLf & "                    '"
            myReturnStr = myReturnStr & vbCrLf & "                    '   Retrieve the fields from the screen and save data"
            myReturnStr = myReturnStr & vbCrLf & "                    '"
            myReturnStr = myReturnStr & vbCrLf & "                    RetrieveFields() "
            ' The update targets the record whose key is in the hidden box, not the key's visible
            ' text box. Editing the visible key field on an existing record therefore does not
            ' change which record is updated.
            myReturnStr = myReturnStr & vbCrLf & "                    my" & Replace(strTName, " ", "_") & "." & Replace(colPrimaryKey.ColumnName, " ", "_") & " = txtKeyValue.Text"
            myReturnStr = myReturnStr & vbCrLf & "                    my" & Replace(strTName, " ", "_") & ".UpdateRecord()"
            myReturnStr = myReturnStr & vbCrLf & "                    txtCODEGen_Status.Text = ""Record updated successfully."""
            myReturnStr = myReturnStr & vbCrLf & "                End If"
            myReturnStr = myReturnStr & vbCrLf & "        catch exc as exception"
            myReturnStr = myReturnStr & vbCrLf & "             Page.Response.Redirect(""system_msg.aspx?msg="" & Server.URLEncode(exc.message))"
            myReturnStr = myReturnStr & vbCrLf & "        end try"
            myReturnStr = myReturnStr & vbCrLf & "        End Sub"
            '
            '   set fields herein 
            '
            myReturnStr = myReturnStr & vbCrLf & "        '"
            myReturnStr = myReturnStr & vbCrLf & "        '   SetFields: Extracts the data from the Business Object [my" & Replace(strTName, " ", "_") & " to the User Interface Controls"
            myReturnStr = myReturnStr & vbCrLf & "        '"
            myReturnStr = myReturnStr & vbCrLf & "        Private Function SetFields() as Boolean"
            myReturnStr = myReturnStr & vbCrLf & "            try"

            ' Every column except the binary-type names gets a line here, including the primary
            ' key and AutoIncrement and ReadOnly columns. Boolean/Bit columns set a checkbox's
            ' Checked value; the others set a text box's Text.
            For Each myColumn In myTable.Columns

                '   Handle boolean value conversion
                If myColumn.DataType.Name = "Boolean" Or myColumn.DataType.Name = "Bit" Then
                    myReturnStr = myReturnStr & vbCrLf & "                        chk" & Replace(myColumn.ColumnName, " ", "_") & ".Checked = my" & Replace(strTName, " ", "_") & "." & Replace(myColumn.ColumnName, " ", "_")

                ElseIf Not (myColumn.DataType.Name = "Image") And Not (myColumn.DataType.Name = "Binary") And Not (myColumn.DataType.Name = "Byte[]") Then
                    ' Both branches write the same txt<Column>.Text = property assignment. The
                    ' split by type name changes nothing in the output.
                    If myColumn.DataType.Name = "String" Or myColumn.DataType.Name = "Guid" Or myColumn.DataType.Name = "Char" Or myColumn.DataType.Name = "DateTime" Then
                        myReturnStr = myReturnStr & vbCrLf & "                    txt" & Replace(myColumn.ColumnName, " ", "_") & ".Text = my" & Replace(strTName, " ", "_") & "." & Replace(myColumn.ColumnName, " ", "_")
                    Else
                        myReturnStr = myReturnStr & vbCrLf & "                    txt" & Replace(myColumn.ColumnName, " ", "_") & ".Text = my" & Replace(strTName, " ", "_") & "." & Replace(myColumn.ColumnName, " ", "_")
                    End If
                End If
            Next

            ' The catch block is written after the loop, so every per-column assignment sits
            ' inside one try. The first failing column redirects to the message page, and the
            ' assignments after it are skipped.
            myReturnStr = myReturnStr & vbCrLf & "                catch exc as exception"
            myReturnStr = myReturnStr & vbCrLf & "                    Page.Response.Redirect(""system_msg.aspx?msg="" & Server.URLEncode(exc.message))"
            myReturnStr = myReturnStr & vbCrLf & "                end try"
            myReturnStr = myReturnStr & vbCrLf & "        End Function"
            '
            '   retrieve fields herein
            '
            myReturnStr = myReturnStr & vbCrLf & "        '"
            myReturnStr = myReturnStr & vbCrLf & "        '   RetrieveFields: Extracts the data from the User Interface Controls to the Business Objects: my" & Replace(strTName, " ", "_")
            myReturnStr = myReturnStr & vbCrLf & "        '"
            myReturnStr = myReturnStr & vbCrLf & "        Private Function RetrieveFields() as Boolean"
            myReturnStr = myReturnStr & vbCrLf & "                try"

            ' Unlike SetFields, this loop only writes back values the database is expected to
            ' accept from the form. An AutoIncrement column, a ReadOnly column, the primary key
            ' and any binary-type column are all left out.
            For Each myColumn In myTable.Columns
                ' only put the real, writable data fields in the field retrieve list
                If Not myColumn.AutoIncrement And Not myColumn.ReadOnly Then

                    ' The primary key is matched by column name, case-insensitively under Option
                    ' Compare Text. The key is set separately by the save and delete handlers.
                    If Not (myColumn.ColumnName = colPrimaryKey.ColumnName) Then
                        '   not image or binary fields!
                        If Not (myColumn.DataType.Name = "Image") And Not (myColumn.DataType.Name = "Binary") And Not (myColumn.DataType.Name = "Byte[]") Then
                            '   Handle boolean value conversion
                            If myColumn.DataType.Name = "Boolean" Or myColumn.DataType.Name = "Bit" Then
                                myReturnStr = myReturnStr & vbCrLf & "                    my" & Replace(strTName, " ", "_") & "." & Replace(myColumn.ColumnName, " ", "_") & " = chk" & Replace(myColumn.ColumnName, " ", "_") & ".Checked"
                            Else
                                myReturnStr = myReturnStr & vbCrLf & "                    my" & Replace(strTName, " ", "_") & "." & Replace(myColumn.ColumnName, " ", "_") & " = txt" & Replace(myColumn.ColumnName, " ", "_") & ".Text"
                            End If
                        End If
                    End If
                End If
            Next

            myReturnStr = myReturnStr & vbCrLf & "            catch exc as exception"
            myReturnStr = myReturnStr & vbCrLf & "                Page.Response.Redirect(""system_msg.aspx?msg="" & Server.URLEncode(exc.message))"
            myReturnStr = myReturnStr & vbCrLf & "            end try"
            myReturnStr = myReturnStr & vbCrLf & "        End Function"

            '   Delete existing record
            myReturnStr = myReturnStr & vbCrLf & "    '"
            myReturnStr = myReturnStr & vbCrLf & "    '   Delete currently displayed record"
            myReturnStr = myReturnStr & vbCrLf & "    '"
            myReturnStr = myReturnStr & vbCrLf & "    Sub cmdDelete_Click(sender As Object, e As EventArgs)"
            myReturnStr = myReturnStr & vbCrLf & "        try"
            myReturnStr = myReturnStr & vbCrLf & "            '"
            myReturnStr = myReturnStr & vbCrLf & "            '   Delete the existing record by calling the Object's delete method!"
            myReturnStr = myReturnStr & vbCrLf & "            '"
            ' Delete uses the key held in the hidden box, so it removes the record that was loaded
            ' or last saved. It then sends the user to the list page, named as the underscored
            ' table name plus _list.aspx.
            myReturnStr = myReturnStr & vbCrLf & "            my" & Replace(strTName, " ", "_") & "." & Replace(colPrimaryKey.ColumnName, " ", "_") & " = txtKeyValue.Text"
            myReturnStr = myReturnStr & vbCrLf & "            my" & Replace(strTName, " ", "_") & ".DeleteRecord()"
            myReturnStr = myReturnStr & vbCrLf & "            '"
            myReturnStr = myReturnStr & vbCrLf & "            '  Redirect to List page"
            myReturnStr = myReturnStr & vbCrLf & "            '"
            ' This list-page name must match the "View All Records" link written in the HTML
            ' section, which builds it the same way.
            myReturnStr = myReturnStr & vbCrLf & "            Page.Response.Redirect(""" & Replace(strTName, " ", "_") & "_list.aspx"")"
            myReturnStr = myReturnStr & vbCrLf & ""
            myReturnStr = myReturnStr & vbCrLf & "        catch exc as exception"
            myReturnStr = myReturnStr & vbCrLf & "             Page.Response.Redirect(""system_msg.aspx?msg="" & Server.URLEncode(exc.message))"
            myReturnStr = myReturnStr & vbCrLf & "        end try"
            myReturnStr = myReturnStr & vbCrLf & ""
            myReturnStr = myReturnStr & vbCrLf & "    End Sub"
            '
            '   Start new record (just clear form)
            '
            myReturnStr = myReturnStr & vbCrLf & "    '"
            myReturnStr = myReturnStr & vbCrLf & "    '   Allow entry of new record"
            myReturnStr = myReturnStr & vbCrLf & "    '"
            myReturnStr = myReturnStr & vbCrLf & "    Sub cmdNew_Click(sender As Object, e As EventArgs)"
            ' Redirecting to the same page with no id query string makes Page_Load take its
            ' new-record path. The form comes back empty, and the hidden key is cleared because
            ' this is a fresh, non-postback request.
            myReturnStr = myReturnStr & vbCrLf & "           Page.Response.Redirect(""" & Replace(strTName, " ", "_") & ".aspx"")"
            myReturnStr = myReturnStr & vbCrLf & "    End Sub"

            myReturnStr = myReturnStr & vbCrLf & "#End Region "

            If strCodeType = "All" Then
                myReturnStr = myReturnStr & vbCrLf
                myReturnStr = myReturnStr & vbCrLf & "</script>"
            End If

        End If

        '
        '   Section that generates the simple ASPX/HTML UI
        '
        If strCodeType = "All" Or strCodeType = "HTML" Then

            ' The markup section is written for All and HTML but not for Code. In HTML mode it
            ' follows the script src reference, and in All mode it follows the inline script.
            myReturnStr = myReturnStr & vbCrLf & "<html>"
            myReturnStr = myReturnStr & vbCrLf & "<head>"
            myReturnStr = myReturnStr & vbCrLf & "<link rel=""stylesheet"" href=""codegen_style.css"" type=""text/css"">"
            myReturnStr = myReturnStr & vbCrLf & "<meta name=""GENERATOR"" content=""CodeGen.NET RAD Tool"">"
            myReturnStr = myReturnStr & vbCrLf & "<meta name=""GENERATOR_URL"" content=""http://www.rad-tool.example"">"
            myReturnStr = myReturnStr & vbCrLf & "</head>"

            myReturnStr = myReturnStr & vbCrLf & "<body>"

            '   ---------------------------------------------------
            '   Add entry form 
            '   ---------------------------------------------------
            myReturnStr = myReturnStr & vbCrLf & "    <form runat=""server"">"
            ' The hidden key box is what every generated handler reads to decide which record the
            ' page is working on. It is declared first in the form, ahead of the data rows.
            myReturnStr = myReturnStr & vbCrLf & "        <asp:TextBox id=""txtKeyValue"" visible=""false"" runat=""server"" Width=""202px""></asp:TextBox>"
            ' The key column name is written unaltered here, spaces included. Control IDs and
            ' property names elsewhere use the underscored form.
            myReturnStr = myReturnStr & vbCrLf & "        <asp:TextBox id=""txtKeyName"" visible=""false"" runat=""server"" Width=""202px"" value=""" & colPrimaryKey.ColumnName & """></asp:TextBox>"
            myReturnStr = myReturnStr & vbCrLf & "        <h2>Data Detail&nbsp; "
            myReturnStr = myReturnStr & vbCrLf & "        </h2><p align=""left"">"
            myReturnStr = myReturnStr & vbCrLf & "        <font size=""2"">[<a href=""default.aspx"">Home</a> ]</font> "
            ' Both link targets are built with the same underscore rule as the redirects in
            ' cmdDelete_Click and cmdNew_Click. Changing one naming rule means changing all of
            ' them.
            myReturnStr = myReturnStr & vbCrLf & "        <font size=""2"">[<a href=""" & Replace(strTName, " ", "_") & "_list.aspx"">View All Records</a> ]  [ <a href=""" & Replace(strTName, " ", "_") & ".aspx"">Add New</a> ] </font> "
            myReturnStr = myReturnStr & vbCrLf & "        <hr size=""1"" /></p>"
            myReturnStr = myReturnStr & vbCrLf & "        <div align=""center"">"
            myReturnStr = myReturnStr & vbCrLf & "            <div align=""center"">"
            myReturnStr = myReturnStr & vbCrLf & "            </div>"
            myReturnStr = myReturnStr & vbCrLf & "        </div>"
            myReturnStr = myReturnStr & vbCrLf & "        <br />"
            myReturnStr = myReturnStr & vbCrLf & "        <!-- Insert content here -->"
            myReturnStr = myReturnStr & vbCrLf & "        <table class=""codegen"" width=""450"" border=""0"">"
            myReturnStr = myReturnStr & vbCrLf & "            <tbody>"
            myReturnStr = myReturnStr & vbCrLf & "                <tr>"
            myReturnStr = myReturnStr & vbCrLf & "                    <td width=""100%"" colspan=""2"">"
            myReturnStr = myReturnStr & vbCrLf & "                        <div align=""center"">"
            ' The status label's ID has to match the name the generated handlers write their
            ' messages to.
            myReturnStr = myReturnStr & vbCrLf & "                            <asp:Label id=""txtCODEGen_Status"" runat=""server"" Height=""37px"" ForeColor=""Blue"" Width=""446px""></asp:Label>"
            myReturnStr = myReturnStr & vbCrLf & "                        </div>"
            myReturnStr = myReturnStr & vbCrLf & "                    </td>"
            myReturnStr = myReturnStr & vbCrLf & "                </tr>"

            ' Each row's control ID follows the same rule as SetFields and RetrieveFields: chk
            ' plus the underscored name for Boolean/Bit, txt plus the underscored name for the
            ' other non-binary types. The visible caption keeps the raw column name.
            For Each myColumn In myTable.Columns

                '   Handle boolean value conversion
                If myColumn.DataType.Name = "Boolean" Or myColumn.DataType.Name = "Bit" Then
                    myReturnStr = myReturnStr & vbCrLf & "                <tr>"
                    myReturnStr = myReturnStr & vbCrLf & "                    <td width=""150"">"
                    myReturnStr = myReturnStr & vbCrLf & "                        <p align=""right"">"
                    myReturnStr = myReturnStr & vbCrLf & "                            " & myColumn.ColumnName & ": "
                    myReturnStr = myReturnStr & vbCrLf & "                        </p>"
                    myReturnStr = myReturnStr & vbCrLf & "                    </td>"
                    myReturnStr = myReturnStr & vbCrLf & "                    <td width=""300"">"
                    myReturnStr = myReturnStr & vbCrLf & "                        <asp:CheckBox id=""chk" & Replace(myColumn.ColumnName, " ", "_") & """ runat=""server"" Text=""" & myColumn.ColumnName & """></asp:CheckBox>"
                    myReturnStr = myReturnStr & vbCrLf & "                    </td>"
                    myReturnStr = myReturnStr & vbCrLf & "                </tr>"

                ElseIf Not (myColumn.DataType.Name = "Image") And Not (myColumn.DataType.Name = "Binary") And Not (myColumn.DataType.Name = "Byte[]") Then
                    myReturnStr = myReturnStr & vbCrLf & "                <tr>"
                    myReturnStr = myReturnStr & vbCrLf & "                    <td width=""150"">"
                    myReturnStr = myReturnStr & vbCrLf & "                        <p align=""right"">"
                    myReturnStr = myReturnStr & vbCrLf & "                            " & myColumn.ColumnName & ": "
                    myReturnStr = myReturnStr & vbCrLf & "                        </p>"
                    myReturnStr = myReturnStr & vbCrLf & "                    </td>"
                    myReturnStr = myReturnStr & vbCrLf & "                    <td width=""300"">"
                    myReturnStr = myReturnStr & vbCrLf & "                        <asp:TextBox id=""txt" & Replace(myColumn.ColumnName, " ", "_") & """ runat=""server"" Width=""202px"" ></asp:TextBox>"
                    myReturnStr = myReturnStr & vbCrLf & "                    </td>"
                    myReturnStr = myReturnStr & vbCrLf & "                </tr>"
                End If
            Next

            myReturnStr = myReturnStr & vbCrLf & ""
            myReturnStr = myReturnStr & vbCrLf & ""
            myReturnStr = myReturnStr & vbCrLf & "                <tr>"
            myReturnStr = myReturnStr & vbCrLf & "                    <td>"
            myReturnStr = myReturnStr & vbCrLf & "                    </td>"
            myReturnStr = myReturnStr & vbCrLf & "                    <td>"
            myReturnStr = myReturnStr & vbCrLf & "                        &nbsp;&nbsp; "
            myReturnStr = myReturnStr & vbCrLf & "                    </td>"
            myReturnStr = myReturnStr & vbCrLf & "                </tr>"
            myReturnStr = myReturnStr & vbCrLf & "                    <tr>"
            myReturnStr = myReturnStr & vbCrLf & "                    <td>"
            myReturnStr = myReturnStr & vbCrLf & "                    </td>"
            myReturnStr = myReturnStr & vbCrLf & "                    <td>"
            myReturnStr = myReturnStr & vbCrLf & "                        <div align=""left"">"
            ' Each button's onclick names a handler emitted in the WebUIFunctions region. The
            ' names must stay identical or the page fails to compile.
            myReturnStr = myReturnStr & vbCrLf & "                            <asp:Button id=""cmdSave"" onclick=""cmdSave_Click"" runat=""server"" Text=""Save""></asp:Button>"
            myReturnStr = myReturnStr & vbCrLf & "                            &nbsp;<asp:Button id=""cmdNew"" onclick=""cmdNew_Click"" runat=""server"" Text=""New""></asp:Button>&nbsp;"
            myReturnStr = myReturnStr & vbCrLf & "                            <asp:Button id=""cmdDelete"" onclick=""cmdDelete_Click"" runat=""server"" Text=""Delete""></asp:Button>"
            myReturnStr = myReturnStr & vbCrLf & "                        </div>"
            myReturnStr = myReturnStr & vbCrLf & "                        <div align=""left"">&nbsp;"
            myReturnStr = myReturnStr & vbCrLf & "                        </div>"
            myReturnStr = myReturnStr & vbCrLf & "                    </td>"
            myReturnStr = myReturnStr & vbCrLf & "                </tr>"
            myReturnStr = myReturnStr & vbCrLf & "                <tr>"
            myReturnStr = myReturnStr & vbCrLf & "                    <td>"
            myReturnStr = myReturnStr & vbCrLf & "                    </td>"
            myReturnStr = myReturnStr & vbCrLf & "                    <td>"
            myReturnStr = myReturnStr & vbCrLf & "                    </td>"
            myReturnStr = myReturnStr & vbCrLf & "                </tr>"
            myReturnStr = myReturnStr & vbCrLf & "            </tbody>"
            myReturnStr = myReturnStr & vbCrLf & "        </table>"
            myReturnStr = myReturnStr & vbCrLf & "    </form>"
            myReturnStr = myReturnStr & vbCrLf & "    <p align=""left""><font size=""1"">Generated by <a href=""http://www.tool-vendor.example"">CodeGen.NET</a>™ RAD Tool </font></p>"
            myReturnStr = myReturnStr & vbCrLf & "</body>"
            myReturnStr = myReturnStr & vbCrLf & "</html>"

        End If


        ' The result depends on strCodeType. All gives the directive, imports, the inline script
        ' and the markup. HTML gives the imports, a script src reference and the markup. Code
        ' gives only the three VB regions, with no script tags.
        Return myReturnStr

    End Function


#End Region


End Class
