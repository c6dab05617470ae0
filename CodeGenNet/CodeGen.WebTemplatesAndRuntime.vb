' Builds the text of generated web output and connection settings from the class's shared database
' settings. GetWeb_System_Message_Text returns the source of a message page whose embedded server
' code shows the request's msg value and chooses a hint block from it. GetWebUI_Stylesheet returns
' CSS text, including the TABLE.codegen rule that the page's tables name as their class.
' DBConnectionIsGood copies the instance settings onto myData and asks it to test the connection.
' GetRunTime_ConnectionString turns the same settings into a connection string: a file-based
' provider string for the Access type, and a server and catalog string for any other type.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class CodeGen

#Region " Xml data access code "

#End Region ' Xml data access code 

#Region " Web Data GUI Item Templates "

    '<template name="message html">
    Public Function GetWeb_System_Message_Text() As String
        ' strLine starts as Nothing, and VB concatenation treats Nothing as an empty string, so
        ' the result begins with a CR/LF pair before "<html>" and each later line is preceded by
        ' one.
        Dim strLine As String

        strLine &= vbCrLf & "<html>"
        strLine &= vbCrLf & "<head>"
        strLine &= vbCrLf & "<meta http-equiv=""Content-Language"" content=""en-us"">"
        strLine &= vbCrLf & "<meta http-equiv=""Content-Type"" content=""text/html; charset=windows-1252"">"
        strLine &= vbCrLf & "<title>System Message</title>"
        ' The two tables below use class="codegen", so their borders and background come from the
        ' TABLE.codegen rule in GetWebUI_Stylesheet when that text is served under this linked
        ' name.
        strLine &= vbCrLf & "<link rel=""stylesheet"" href=""codegen_style.css"" type=""text/css"">"
        strLine &= vbCrLf & "<meta name=""GENERATOR"" content=""CodeGen.NET RAD Tool"">"
        strLine &= vbCrLf & "<meta name=""GENERATOR_URL"" content=""http://www.radtool.example"">"
        strLine &= vbCrLf & ""
        strLine &= vbCrLf & "</head>"
        strLine &= vbCrLf & ""
        strLine &= vbCrLf & "<body>"
        strLine &= vbCrLf & ""
        strLine &= vbCrLf & "<table border=""0"" width=""56%"" class=""codegen"">"
        strLine &= vbCrLf & "  <tr>"
        strLine &= vbCrLf & "    <td width=""100%"" bgcolor=""#999999""> "
        strLine &= vbCrLf & "      <div align=""center""> <font color=""#FFFFFF"" size=""4"">Message</font></div></td>"
        strLine &= vbCrLf & "  </tr>"
        strLine &= vbCrLf & "  <tr>"
        strLine &= vbCrLf & "    <td width=""100%"" valign=""middle"" bgcolor=""#EBEBEB"">"
        strLine &= vbCrLf & "	<br>"
        strLine &= vbCrLf & "<table width=""85%"" height=""45"" border=""0"" align=""center"">"
        strLine &= vbCrLf & "        <tr>"
        ' The generated page reads msg from the request at run time and HTML-encodes it before
        ' writing it, so markup in the message is shown as text rather than rendered.
        strLine &= vbCrLf & "          <td bgcolor=""#FFFFFF""><%=Server.HtmlEncode(Page.Request(""msg""))%></td>"
        strLine &= vbCrLf & "        </tr>"
        strLine &= vbCrLf & "      </table>"
        strLine &= vbCrLf & "      "
        strLine &= vbCrLf & "    <p>&nbsp;</p></td>"
        strLine &= vbCrLf & "  </tr>"
        strLine &= vbCrLf & "</table>"
        strLine &= vbCrLf & ""
        strLine &= vbCrLf & "<p>&nbsp;</p>"
        strLine &= vbCrLf & "<table width=""56%"" border=""0"" align=""left""  class=""codegen"">"
        strLine &= vbCrLf & "  <tr> "
        strLine &= vbCrLf & "    <td bgcolor=""#CCCCCC""> "
        strLine &= vbCrLf & "      <div align=""center""><strong>Hints</strong></div></td>"
        strLine &= vbCrLf & "  </tr>"
        strLine &= vbCrLf & "  <tr> "
        strLine &= vbCrLf & "    <td bordercolor=""#333333"" bgcolor=""#FFFFFF"" > "
        ' The hint list appears only when the phrase occurs anywhere in msg (InStr returns its
        ' position, 0 when absent). Any other message, including an empty one, falls through to
        ' the single "No hints" item.
        strLine &= vbCrLf & "      <% If Instr(Page.Request(""msg"") ,""Operation must use an updateable query"") > 0 then %>"
        strLine &= vbCrLf & "      <p>This error is typically encountered when your script attempts to perform "
        strLine &= vbCrLf & "        an UPDATE or some other action that alters the information in the database. "
        strLine &= vbCrLf & "        This error occurs because ADO is unable to write to the database for one "
        strLine &= vbCrLf & "        of the following reasons: </p>"
        strLine &= vbCrLf & "      <ul>"
        strLine &= vbCrLf & "        <li> The most common reason is that the Internet Guest account (IUSR_MACHINE), "
        strLine &= vbCrLf & "          which is by default part of the &quot;Everyone&quot; group, does not "
        strLine &= vbCrLf & "          have Write permissions on the database file (.mdb). To fix this problem, "
        strLine &= vbCrLf & "          use the Security tab in Explorer to adjust the properties for this file "
        strLine &= vbCrLf & "          so that the Internet Guest account has the correct permissions.</li>"
        strLine &= vbCrLf & "        <li> NOTE: When using Microsoft Access databases with ADO, it is also "
        strLine &= vbCrLf & "          necessary to give the Internet Guest account Write permissions on the "
        strLine &= vbCrLf & "          directory containing the .mdb file. This is because Jet creates an .ldb "
        strLine &= vbCrLf & "          file to handle database locking. You may also need to give read/write "
        strLine &= vbCrLf & "          permission on the &quot;Temp&quot; folder because Jet may create temporary "
        strLine &= vbCrLf & "          files in this directory.</li>"
        strLine &= vbCrLf & "        <li> Another cause of this error is that the &quot;Read Only&quot; setting "
        strLine &= vbCrLf & "          may be checked in the Options page for this DSN in the ODBC Manager.</li>"
        strLine &= vbCrLf & "        <li> The last issue and work around pertains to any SQL data source. The "
        strLine &= vbCrLf & "          error can be caused by SQL statements that violate referential integrity "
        strLine &= vbCrLf & "          of the database. Here are a few of the most common queries that fail:<br>"
        strLine &= vbCrLf & "        </li>"
        strLine &= vbCrLf & "        <li>The simplest group to deal with are those you cannot change: crosstab, "
        strLine &= vbCrLf & "          SQL pass-through, union, or update (or make-table) action queries that "
        strLine &= vbCrLf & "          have UniqueValue properties set to Yes.</li>"
        strLine &= vbCrLf & "        <li> Another very common cause is when the join includes linked ODBC tables "
        strLine &= vbCrLf & "          that do not have unique indexes. In this case, there is no way for SQL "
        strLine &= vbCrLf & "          to guarantee that records are unique in a table that has fields whose "
        strLine &= vbCrLf & "          value will change with the query.</li>"
        strLine &= vbCrLf & "        <li> One cause does have a robust workaround. If you try to update a join "
        strLine &= vbCrLf & "          field on the &quot;one&quot; side of a &quot;one-to-many&quot; query "
        strLine &= vbCrLf & "          it will fail unless you turn on cascading updates. This way, you delegate "
        strLine &= vbCrLf & "          referential integrity to the JET engine.<br>"
        strLine &= vbCrLf & "        </li>"
        strLine &= vbCrLf & "      </ul>"
        strLine &= vbCrLf & "      <% else %>"
        strLine &= vbCrLf & "      <ul>"
        strLine &= vbCrLf & "        <li>No hints at this time</li>"
        strLine &= vbCrLf & "      </ul>"
        strLine &= vbCrLf & "      <% end if %>"
        strLine &= vbCrLf & "    </td>"
        strLine &= vbCrLf & "  </tr>"
        strLine &= vbCrLf & "</table>"
        strLine &= vbCrLf & "<p>&nbsp;</p>"
        strLine &= vbCrLf & "</body>"
        strLine &= vbCrLf & ""
        ' Every line is appended with &=, so the page is rebuilt as one string on each call;
        ' nothing is cached between calls.
        strLine &= vbCrLf & "</html>"

        Return strLine
    End Function
    '</template>

#End Region ' Web Data GUI Item Templates

#Region " Stylesheet Templates "

    ''' <summary>
    ''' There is no As clause, so with Option Strict Off the function returns Object. The function
    ''' name itself is the accumulator: it starts as Nothing, and the first &amp;= turns it into a
    ''' string that begins with a CR/LF.
    ''' </summary>
    Public Function GetWebUI_Stylesheet()
        GetWebUI_Stylesheet &= vbCrLf & "    BODY {"
        GetWebUI_Stylesheet &= vbCrLf & "	FONT-SIZE: 13px; COLOR: black; FONT-FAMILY: ""Bookman Old Style"",""Book Antiqua"""
        GetWebUI_Stylesheet &= vbCrLf & "}"
        GetWebUI_Stylesheet &= vbCrLf & "P {"
        GetWebUI_Stylesheet &= vbCrLf & "	FONT-SIZE: 13px; COLOR: black; FONT-FAMILY: ""Bookman Old Style"",""Book Antiqua"""
        GetWebUI_Stylesheet &= vbCrLf & "}"
        GetWebUI_Stylesheet &= vbCrLf & "TD {"
        GetWebUI_Stylesheet &= vbCrLf & "	FONT-SIZE: 13px; COLOR: black; FONT-FAMILY: ""Bookman Old Style"",""Book Antiqua"""
        GetWebUI_Stylesheet &= vbCrLf & "}"
        GetWebUI_Stylesheet &= vbCrLf & "TH {"
        GetWebUI_Stylesheet &= vbCrLf & "	FONT-SIZE: 13px; COLOR: black; FONT-FAMILY: ""Bookman Old Style"",""Book Antiqua"""
        GetWebUI_Stylesheet &= vbCrLf & "}"
        GetWebUI_Stylesheet &= vbCrLf & "TABLE {"
        GetWebUI_Stylesheet &= vbCrLf & "	FONT-SIZE: 13px; COLOR: black; FONT-FAMILY: ""Bookman Old Style"",""Book Antiqua"""
        GetWebUI_Stylesheet &= vbCrLf & "}"
        GetWebUI_Stylesheet &= vbCrLf & "SELECT {"
        ' SELECT, INPUT, OPTION and TEXTAREA share one rule: a 1px black border on each side, the
        ' same 13px font as the text elements, and a pale green background.
        GetWebUI_Stylesheet &= vbCrLf & "	BORDER-RIGHT: black 1px solid; BORDER-TOP: black 1px solid; FONT-WEIGHT: normal; FONT-SIZE: 13px; BORDER-LEFT: black 1px solid; COLOR: black; BORDER-BOTTOM: black 1px solid; FONT-FAMILY: ""Bookman Old Style"",""Book Antiqua""; BACKGROUND-COLOR: #eaf7eb"
        GetWebUI_Stylesheet &= vbCrLf & "}"
        GetWebUI_Stylesheet &= vbCrLf & "INPUT {"
        GetWebUI_Stylesheet &= vbCrLf & "	BORDER-RIGHT: black 1px solid; BORDER-TOP: black 1px solid; FONT-WEIGHT: normal; FONT-SIZE: 13px; BORDER-LEFT: black 1px solid; COLOR: black; BORDER-BOTTOM: black 1px solid; FONT-FAMILY: ""Bookman Old Style"",""Book Antiqua""; BACKGROUND-COLOR: #eaf7eb"
        GetWebUI_Stylesheet &= vbCrLf & "}"
        GetWebUI_Stylesheet &= vbCrLf & "OPTION {"
        GetWebUI_Stylesheet &= vbCrLf & "	BORDER-RIGHT: black 1px solid; BORDER-TOP: black 1px solid; FONT-WEIGHT: normal; FONT-SIZE: 13px; BORDER-LEFT: black 1px solid; COLOR: black; BORDER-BOTTOM: black 1px solid; FONT-FAMILY: ""Bookman Old Style"",""Book Antiqua""; BACKGROUND-COLOR: #eaf7eb"
        GetWebUI_Stylesheet &= vbCrLf & "}"
        GetWebUI_Stylesheet &= vbCrLf & "TEXTAREA {"
        GetWebUI_Stylesheet &= vbCrLf & "	BORDER-RIGHT: black 1px solid; BORDER-TOP: black 1px solid; FONT-WEIGHT: normal; FONT-SIZE: 13px; BORDER-LEFT: black 1px solid; COLOR: black; BORDER-BOTTOM: black 1px solid; FONT-FAMILY: ""Bookman Old Style"",""Book Antiqua""; BACKGROUND-COLOR: #eaf7eb"
        GetWebUI_Stylesheet &= vbCrLf & "}"

        ' The right and bottom borders are 3px outset while the top and left are 1px, which gives
        ' tables of this class a raised, shadowed edge on a light grey background.
        GetWebUI_Stylesheet &= vbCrLf & "TABLE.codegen {"
        GetWebUI_Stylesheet &= vbCrLf & "	BORDER-RIGHT: gray 3px outset; BORDER-TOP: gray 1px solid; FONT-SIZE: 13px; BACKGROUND: #f4f4f4; BORDER-LEFT: gray 1px outset; BORDER-BOTTOM: gray 3px outset; FONT-FAMILY: ""Bookman Old Style"",""Book Antiqua"""
        GetWebUI_Stylesheet &= vbCrLf & "}"

    End Function

#End Region '' Stylesheet Templates 

#Region " Runtime code helpers "

    Public Sub SetUsage(ByVal strTables As String, ByVal strProjectType As String, _
        ByVal strPath As String, ByVal strResults As String, ByVal strConn As String)
        Try

        Catch ex As Exception

        End Try
    End Sub

    Public Function DBConnectionIsGood() As Boolean
        Try

            ' Every connection setting is copied onto myData before CheckConnection runs, so the
            ' test uses this instance's current values rather than whatever myData held before.
            myData.Filename = Me.Filename
            myData.DBType = Me.DBType
            myData.Servername = Me.Servername
            myData.UID = Me.UID
            myData.Password = Me.Password
            myData.IntegratedSecurity = IntegratedSecurity

            ' CheckConnection's result is passed straight through. An exception from it or from
            ' any assignment above is reported through ShowError and also yields False, so callers
            ' see only a Boolean.
            If myData.CheckConnection() = True Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ShowError(ex, "DBConnectionIsGood")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Like the stylesheet function, this returns Object because it has no As clause. Both branches
    ''' build the same credential suffix, taken from IntegratedSecurity, UID and Password.
    ''' </summary>
    Public Function GetRunTime_ConnectionString(ByVal boolWin As Boolean)
        Dim myFilename As String
        Dim mySecurity As String
        If IntegratedSecurity = True Then
            ' The integrated form ends without a semicolon, while the credential form below ends
            ' with one.
            mySecurity = ";Integrated Security=yes"
        Else
            ' For example, UID "sa" and Password "pw" produce ";user id=sa;password=pw;". The
            ' values are inserted as they are, with no quoting, so a semicolon inside either one
            ' would split the string.
            mySecurity = ";user id=" & UID & ";password=" & Password & ";"
        End If
        ' Only the DB_ACCESS type gets the file-based provider string; any other DBType value goes
        ' to the server and catalog form.
        If DBType = DB_ACCESS Then
            ' Keeps only the text after the last directory separator, so "C:\data\shop.mdb" becomes
            ' "shop.mdb". With no separator InStrRev gives 0 and the whole name is kept. The
            ' result is prefixed with the ACCESS_DB_DIR token as literal text.
            myFilename = ACCESS_DB_DIR & Mid(Filename, InStrRev(Filename, IO.Path.DirectorySeparatorChar) + 1, Len(Filename))
            ' The security suffix is appended to the Access string as well, so a credential or
            ' integrated-security setting reaches the Jet provider too.
            Return "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & myFilename & mySecurity
        Else
            ' For example, Servername "S" and Catalog "C" with integrated security give
            ' "server=S;initial catalog=C;Integrated Security=yes".
            Return "server=" & Servername & ";initial catalog=" & Catalog & mySecurity
        End If
    End Function

#End Region ' Runtime code helpers


End Class
