Option Compare Text

Partial Public Class CodeGen


    ''' <summary>
    ''' Builds the .resx for a table's detail form: fixed tab and group entries, then per-column
    ''' control entries, then the fixed navigation and command buttons. If anything fails, ShowError
    ''' reports it and the text built so far is returned.
    ''' </summary>
    Public Function GetWin_UIDetail_VB_RESX(ByVal myTable As DataTable, ByVal strTName As String) As String

        ' Declared without a value and first set by plain assignment, not +=, so the returned text
        ' starts with the XML declaration rather than a line break.
        Dim strTemp As String
        ' The whole build sits in one Try. A failure anywhere, such as a Nothing table reaching
        ' the column loop, ends in ShowError, and the caller still gets a string with no flag to
        ' tell it from a complete one.
        Try
            Dim col As DataColumn

            ' The XML declaration must be the very first text of the document, and a leading line
            ' break of the kind every later append adds would make parsers reject the file.
            strTemp = "<?xml version=""1.0"" encoding=""utf-8""?>"
            ' Each piece is joined with vbCrLf, so the generated file uses CR LF line ends
            ' throughout. The root element opened here is closed only by the last append inside
            ' the Try.
            strTemp += vbCrLf & "<root>"
            ' This block becomes an XML comment in the generated file, so no text added to it may
            ' contain two consecutive hyphens.
            strTemp += vbCrLf & "  <!-- "
            ' From here to the closing marker the lines are free text inside the XML comment.
            ' Parsers skip it, so it can be reworded without changing the resources, as long as
            ' the hyphen rule holds.
            strTemp += vbCrLf & "            Microsoft ResX Schema "
            strTemp += vbCrLf & "        "
            strTemp += vbCrLf & "            Version 1.3"
            strTemp += vbCrLf & "                "
            strTemp += vbCrLf & "            The primary goals of this format is to allow a simple XML format "
            strTemp += vbCrLf & "            that is mostly human readable. The generation and parsing of the "
            strTemp += vbCrLf & "            various data types are done through the TypeConverter classes "
            strTemp += vbCrLf & "            associated with the data types."
            strTemp += vbCrLf & "        "
            strTemp += vbCrLf & "            Example:"
            strTemp += vbCrLf & "        "
            strTemp += vbCrLf & "                ... ado.net/XML headers & schema ..."
            strTemp += vbCrLf & "                <resheader name=""resmimetype"">text/microsoft-resx</resheader>"
            strTemp += vbCrLf & "                <resheader name=""version"">1.3</resheader>"
            strTemp += vbCrLf & "                <resheader name=""reader"">System.Resources.ResXResourceReader, System.Windows.Forms, ...</resheader>"
            strTemp += vbCrLf & "                <resheader name=""writer"">System.Resources.ResXResourceWriter, System.Windows.Forms, ...</resheader>"
            strTemp += vbCrLf & "                <data name=""Name1"">this is my long string</data>"
            strTemp += vbCrLf & "                <data name=""Color1"" type=""System.Drawing.Color, System.Drawing"">Blue</data>"
            strTemp += vbCrLf & "                <data name=""Bitmap1"" mimetype=""application/x-microsoft.net.object.binary.base64"">"
            strTemp += vbCrLf & "                    [base64 mime encoded serialized .NET Framework object]"
            strTemp += vbCrLf & "                </data>"
            strTemp += vbCrLf & "                <data name=""Icon1"" type=""System.Drawing.Icon, System.Drawing"" mimetype=""application/x-microsoft.net.object.bytearray.base64"">"
            strTemp += vbCrLf & "                    [base64 mime encoded string representing a byte array form of the .NET Framework object]"
            strTemp += vbCrLf & "                </data>"
            strTemp += vbCrLf & "        "
            strTemp += vbCrLf & "            There are any number of ""resheader"" rows that contain simple "
            strTemp += vbCrLf & "            name/value pairs."
            strTemp += vbCrLf & "            "
            strTemp += vbCrLf & "            Each data row contains a name, and value. The row also contains a "
            strTemp += vbCrLf & "            type or mimetype. Type corresponds to a .NET class that support "
            strTemp += vbCrLf & "            text/value conversion through the TypeConverter architecture. "
            strTemp += vbCrLf & "            Classes that don't support this are serialized and stored with the "
            strTemp += vbCrLf & "            mimetype set."
            strTemp += vbCrLf & "                     "
            strTemp += vbCrLf & "            The mimetype is used for serialized objects, and tells the "
            strTemp += vbCrLf & "            ResXResourceReader how to depersist the object. This is currently not "
            strTemp += vbCrLf & "            extensible. For a given mimetype the value must be set accordingly:"
            strTemp += vbCrLf & "        "
            strTemp += vbCrLf & "            Note - application/x-microsoft.net.object.binary.base64 is the format "
            strTemp += vbCrLf & "                   that the ResXResourceWriter will generate, however the reader can "
            strTemp += vbCrLf & "                   read any of the formats listed below."
            strTemp += vbCrLf & "        "
            strTemp += vbCrLf & "            mimetype: application/x-microsoft.net.object.binary.base64"
            strTemp += vbCrLf & "            value   : The object must be serialized with "
            strTemp += vbCrLf & "                    : System.Serialization.Formatters.Binary.BinaryFormatter"
            strTemp += vbCrLf & "                    : and then encoded with base64 encoding."
            strTemp += vbCrLf & "        "
            strTemp += vbCrLf & "            mimetype: application/x-microsoft.net.object.soap.base64"
            strTemp += vbCrLf & "            value   : The object must be serialized with "
            strTemp += vbCrLf & "                    : System.Runtime.Serialization.Formatters.Soap.SoapFormatter"
            strTemp += vbCrLf & "                    : and then encoded with base64 encoding."
            strTemp += vbCrLf & "            mimetype: application/x-microsoft.net.object.bytearray.base64"
            strTemp += vbCrLf & "            value   : The object must be serialized into a byte array "
            strTemp += vbCrLf & "                    : using a System.ComponentModel.TypeConverter"
            strTemp += vbCrLf & "                    : and then encoded with base64 encoding."
            ' The XML comment ends here. Everything after this is parsed, so the schema and
            ' entries below must be well-formed XML.
            strTemp += vbCrLf & "        -->"
            ' The inline schema declares the data and resheader elements. Every entry emitted
            ' below must fit it: a name attribute, an optional type, and a value child.
            strTemp += vbCrLf & "  <xsd:schema id=""root"" xmlns="""" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:msdata=""urn:schemas-microsoft-com:xml-msdata"">"
            ' msdata:IsDataSet marks root as the DataSet element, the form ADO.NET looks for when
            ' it reads an inline schema.
            strTemp += vbCrLf & "    <xsd:element name=""root"" msdata:IsDataSet=""true"">"
            strTemp += vbCrLf & "      <xsd:complexType>"
            ' An unbounded choice of data and resheader lets any number of entries appear in any
            ' order. That is why the fixed, per-column and trailing entries can be appended in
            ' whatever sequence this function uses.
            strTemp += vbCrLf & "        <xsd:choice maxOccurs=""unbounded"">"
            strTemp += vbCrLf & "          <xsd:element name=""data"">"
            strTemp += vbCrLf & "            <xsd:complexType>"
            strTemp += vbCrLf & "              <xsd:sequence>"
            ' value and comment are both optional children. Every entry this function emits has a
            ' value child, and none has a comment.
            strTemp += vbCrLf & "                <xsd:element name=""value"" type=""xsd:string"" minOccurs=""0"" msdata:Ordinal=""1"" />"
            strTemp += vbCrLf & "                <xsd:element name=""comment"" type=""xsd:string"" minOccurs=""0"" msdata:Ordinal=""2"" />"
            strTemp += vbCrLf & "              </xsd:sequence>"
            ' None of the three data attributes is required by this schema. The $this.Name entry
            ' relies on that by leaving out type, so its value is read as a plain string.
            strTemp += vbCrLf & "              <xsd:attribute name=""name"" type=""xsd:string"" msdata:Ordinal=""1"" />"
            strTemp += vbCrLf & "              <xsd:attribute name=""type"" type=""xsd:string"" msdata:Ordinal=""3"" />"
            strTemp += vbCrLf & "              <xsd:attribute name=""mimetype"" type=""xsd:string"" msdata:Ordinal=""4"" />"
            strTemp += vbCrLf & "            </xsd:complexType>"
            strTemp += vbCrLf & "          </xsd:element>"
            strTemp += vbCrLf & "          <xsd:element name=""resheader"">"
            strTemp += vbCrLf & "            <xsd:complexType>"
            strTemp += vbCrLf & "              <xsd:sequence>"
            strTemp += vbCrLf & "                <xsd:element name=""value"" type=""xsd:string"" minOccurs=""0"" msdata:Ordinal=""1"" />"
            strTemp += vbCrLf & "              </xsd:sequence>"
            ' Unlike data, a resheader must carry a name attribute, and each of the four headers
            ' below does.
            strTemp += vbCrLf & "              <xsd:attribute name=""name"" type=""xsd:string"" use=""required"" />"
            strTemp += vbCrLf & "            </xsd:complexType>"
            strTemp += vbCrLf & "          </xsd:element>"
            strTemp += vbCrLf & "        </xsd:choice>"
            strTemp += vbCrLf & "      </xsd:complexType>"
            strTemp += vbCrLf & "    </xsd:element>"
            strTemp += vbCrLf & "  </xsd:schema>"
            ' The resmimetype header identifies the file as resx. ResXResourceReader checks it and
            ' rejects a file whose value is not text/microsoft-resx.
            strTemp += vbCrLf & "  <resheader name=""resmimetype"">"
            strTemp += vbCrLf & "    <value>text/microsoft-resx</value>"
            strTemp += vbCrLf & "  </resheader>"
            strTemp += vbCrLf & "  <resheader name=""version"">"
            strTemp += vbCrLf & "    <value>1.3</value>"
            strTemp += vbCrLf & "  </resheader>"
            strTemp += vbCrLf & "  <resheader name=""reader"">"
            ' The reader and writer headers name their types with full assembly-qualified strings,
            ' the same form used in the type attributes of the data entries.
            strTemp += vbCrLf & "    <value>System.Resources.ResXResourceReader, System.Windows.Forms, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089</value>"
            strTemp += vbCrLf & "  </resheader>"
            strTemp += vbCrLf & "  <resheader name=""writer"">"
            strTemp += vbCrLf & "    <value>System.Resources.ResXResourceWriter, System.Windows.Forms, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089</value>"
            strTemp += vbCrLf & "  </resheader>"
            ' Fixed entries for the tab control, its page and the group box start here. Each name
            ' has the form control.property, and the type attribute tells the reader which
            ' TypeConverter turns the text back into an object. Here 4, 4 becomes a Size of width
            ' 4 and height 4.
            strTemp += vbCrLf & "  <data name=""TabControl1.GridSize"" type=""System.Drawing.Size, System.Drawing, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"">"
            strTemp += vbCrLf & "    <value>4, 4</value>"
            strTemp += vbCrLf & "  </data>"
            strTemp += vbCrLf & "  <data name=""TabControl1.DrawGrid"" type=""System.Boolean, mscorlib, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            strTemp += vbCrLf & "    <value>True</value>"
            strTemp += vbCrLf & "  </data>"
            ' A Modifiers value of Assembly, the CodeDom MemberAttributes member, stands for
            ' Friend access, so the designer gives the named control's field Friend scope. Every
            ' Modifiers entry in this function uses the same value.
            strTemp += vbCrLf & "  <data name=""TabControl1.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            strTemp += vbCrLf & "    <value>Assembly</value>"
            strTemp += vbCrLf & "  </data>"
            strTemp += vbCrLf & "  <data name=""TabPage1.DrawGrid"" type=""System.Boolean, mscorlib, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            strTemp += vbCrLf & "    <value>True</value>"
            strTemp += vbCrLf & "  </data>"
            strTemp += vbCrLf & "  <data name=""TabPage1.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            strTemp += vbCrLf & "    <value>Assembly</value>"
            strTemp += vbCrLf & "  </data>"
            strTemp += vbCrLf & "  <data name=""cmdAll.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            strTemp += vbCrLf & "    <value>Assembly</value>"
            strTemp += vbCrLf & "  </data>"
            strTemp += vbCrLf & "  <data name=""GroupBox1.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            strTemp += vbCrLf & "    <value>Assembly</value>"
            strTemp += vbCrLf & "  </data>"
            ' These two appends only insert blank lines between the fixed block and the per-column
            ' block, and they have no effect on parsing.
            strTemp += vbCrLf & ""
            strTemp += vbCrLf & ""
            ' Each column yields one label entry and one input entry, in column order. Spaces in
            ' the column name become underscores; no other character is changed or escaped. Type
            ' name comparisons here ignore case because of Option Compare Text.
            For Each col In myTable.Columns
                ' Boolean or Bit columns get lbl and chk entries.
                If col.DataType.Name = "Boolean" Or col.DataType.Name = "Bit" Then
                    ' Worked example: a Boolean column named Is Active produces
                    ' lblIs_Active.Modifiers and then chkIs_Active.Modifiers, with the label entry
                    ' always first.
                    strTemp += vbCrLf & "  <data name=""lbl" & Replace(col.ColumnName, " ", "_") & ".Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
                    strTemp += vbCrLf & "    <value>Assembly</value>"
                    strTemp += vbCrLf & "  </data>"
                    strTemp += vbCrLf & "  <data name=""chk" & Replace(col.ColumnName, " ", "_") & ".Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
                    strTemp += vbCrLf & "    <value>Assembly</value>"
                    strTemp += vbCrLf & "  </data>"
                ElseIf col.DataType.Name <> "Image" And col.DataType.Name <> "Binary" And col.DataType.Name <> "Byte[]" Then
                    ' Worked example: a DateTime column named Order Date gives
                    ' lblOrder_Date.Modifiers, followed by txtOrder_Date.Modifiers.
                    strTemp += vbCrLf & "  <data name=""lbl" & Replace(col.ColumnName, " ", "_") & ".Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
                    strTemp += vbCrLf & "    <value>Assembly</value>"
                    strTemp += vbCrLf & "  </data>"
                    strTemp += vbCrLf & "  <data name=""txt" & Replace(col.ColumnName, " ", "_") & ".Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
                    strTemp += vbCrLf & "    <value>Assembly</value>"
                    strTemp += vbCrLf & "  </data>"
                End If
            Next
            ' After one blank line come the trailing entries, which do not depend on the columns.
            ' A table with no columns still yields the fixed header, tab, group, count and button
            ' entries.
            strTemp += vbCrLf & ""
            strTemp += vbCrLf & "  <data name=""txtCount.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            strTemp += vbCrLf & "    <value>Assembly</value>"
            strTemp += vbCrLf & "  </data>"
            strTemp += vbCrLf & "  <data name=""cmdClose.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            strTemp += vbCrLf & "    <value>Assembly</value>"
            strTemp += vbCrLf & "  </data>"
            strTemp += vbCrLf & "  <data name=""cmdDelete.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            strTemp += vbCrLf & "    <value>Assembly</value>"
            strTemp += vbCrLf & "  </data>"
            strTemp += vbCrLf & "  <data name=""cmdNew.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            strTemp += vbCrLf & "    <value>Assembly</value>"
            strTemp += vbCrLf & "  </data>"
            strTemp += vbCrLf & "  <data name=""cmdSave.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            strTemp += vbCrLf & "    <value>Assembly</value>"
            strTemp += vbCrLf & "  </data>"
            strTemp += vbCrLf & "  <data name=""cmdLast.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            strTemp += vbCrLf & "    <value>Assembly</value>"
            strTemp += vbCrLf & "  </data>"
            strTemp += vbCrLf & "  <data name=""cmdNext.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            strTemp += vbCrLf & "    <value>Assembly</value>"
            strTemp += vbCrLf & "  </data>"
            strTemp += vbCrLf & "  <data name=""cmdPrev.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            strTemp += vbCrLf & "    <value>Assembly</value>"
            strTemp += vbCrLf & "  </data>"
            strTemp += vbCrLf & "  <data name=""cmdTop.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            strTemp += vbCrLf & "    <value>Assembly</value>"
            strTemp += vbCrLf & "  </data>"
            ' $this stands for the form itself rather than a child control, so this entry and the
            ' next set the form's own grid size and name.
            strTemp += vbCrLf & "  <data name=""$this.GridSize"" type=""System.Drawing.Size, System.Drawing, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"">"
            strTemp += vbCrLf & "    <value>8, 8</value>"
            strTemp += vbCrLf & "  </data>"
            ' This entry has no type attribute, so the table name below is stored as a string.
            strTemp += vbCrLf & "  <data name=""$this.Name"">"
            ' The table name gets the same space-to-underscore rule as the columns.
            strTemp += vbCrLf & "    <value>" & Replace(strTName, " ", "_") & "</value>"
            strTemp += vbCrLf & "  </data>"
            ' This closes the root element. If an exception stops the build earlier, this closing
            ' text is never written and the returned string is not a complete XML document.
            strTemp += vbCrLf & "</root>"

        Catch ex As Exception
            ' ShowError receives the exception and this function's name. Execution then continues
            ' past the Try to the Return.
            ShowError(ex, "GetWin_UIDetail_VB_RESX")
        End Try

        ' Reached on both paths, so the result is either the complete resx or the prefix built
        ' before the failure.
        Return strTemp

    End Function


    ''' <summary>
    ''' Emits the source of the DataLib class as one string. Inside this function DBType means the
    ''' parameter, not the class field, and that parameter is what the generated class stores.
    ''' strTemp starts as Nothing; VB string concatenation treats it as empty, so the output begins
    ''' with a line break. On failure ShowError reports it and the text built so far is returned.
    ''' </summary>
    Public Function GetDataLib_Code(ByVal myTable As DataTable, ByVal strTName As String, _
                                    ByVal boolConfigFile As Boolean, _
                                    ByVal strServername As String, _
                                    ByVal strCatalog As String, _
                                    ByVal strUID As String, _
                                    ByVal strPassword As String, _
                                    ByVal strProj As String, _
                                    ByVal strDBFilename As String, _
                                    ByVal DBType As String, _
                                    ByVal strRunTime_Conn As String, _
                                    Optional ByVal boolWeb As Boolean = False) As String

        Dim strTemp As String
        ' As in the resx builders, any exception here goes to ShowError and the partial text is
        ' still returned. The generated class's own error handling is separate and only runs when
        ' that class is used.
        Try

            ' Every generated line starts with vbCrLf, and most also start with spaces. VB ignores
            ' that indentation, so only the line breaks shape the generated file.
            strTemp += vbCrLf & " "
            ' Web output has no Imports block, so the generated class compiles only where
            ' System.Data, System.Data.OleDb and System.Data.SqlClient are already imported.
            If boolWeb = False Then
                ' VB requires Imports statements before any type declaration, so this block has to
                ' stay ahead of the class line that follows it.
                strTemp += vbCrLf & " Imports System"
                strTemp += vbCrLf & " Imports System.Data"
                strTemp += vbCrLf & " Imports System.Data.Common"
                strTemp += vbCrLf & " Imports System.Data.OleDb"
                strTemp += vbCrLf & " Imports System.Data.SqlClient"
                strTemp += vbCrLf & " Imports System.Configuration"
                strTemp += vbCrLf & " "
            End If
            ' The class name is fixed, so every generated file declares a class called DataLib,
            ' whatever table or project is passed in.
            strTemp += vbCrLf & " Public Class DataLib"
            strTemp += vbCrLf & "  "
            ' RunTimePath is Public, so a caller can set the folder before the first
            ' ConnectionString read. The generated getter fills it only while it is still empty.
            strTemp += vbCrLf & "  Public RunTimePath as string "
            ' strRunTime_Conn is placed between double quotes in the generated source, with any
            ' double quote in it doubled. It may contain the [#ACCESS_DB_DIR#] token, which
            ' ConnectionString replaces at run time.
            strTemp += vbCrLf & "  Private RunTimeConn as string = """ & Replace(strRunTime_Conn, """", """""") & """"
            strTemp += vbCrLf & "  "
            ' The generated code compares DBType with DB_ACCESS, and any other value, including an
            ' empty one, selects the SqlClient classes. The token here must match the one used in
            ' strRunTime_Conn for the path replacement to happen.
            strTemp += vbCrLf & "  Const DB_ACCESS As String = ""Microsoft Access"""
            strTemp += vbCrLf & "  Const DB_SQLSERVER As String = ""MS SQL Server"""
            strTemp += vbCrLf & "  Const ACCESS_DB_DIR As String = ""[#ACCESS_DB_DIR#]"""
            strTemp += vbCrLf & "  "
            ' The text returned by Get_Module_Comment_Header lands inside the class body, after
            ' the constants and before the DBType field.
            strTemp += Get_Module_Comment_Header(strProj, "DataLib - Database Access Layer & Library Functions")
            ' The DBType parameter is inserted between quotes like the connection string, so it
            ' must not contain a double quote.
            strTemp += vbCrLf & "    Public DBType As String = """ & DBType & """"
            strTemp += vbCrLf & " "
            ' The getter runs on every read and has side effects. The first read that finds the
            ' token stores the resolved folder in RunTimePath, and every read adds a trailing
            ' backslash when one is missing.
            strTemp += vbCrLf & "              Public ReadOnly Property ConnectionString() As String"
            strTemp += vbCrLf & "                  Get"
            ' boolWeb picks which generated line finds the folder. Desktop output uses the
            ' executable's folder, and web output uses the physical path that Server.MapPath gives
            ' for an empty virtual path.
            If boolWeb = False Then
                ' Quotes are doubled because this is a VB literal written inside a VB literal:
                ' ""\"" comes out as "\" in the generated file. The generated line keeps the
                ' executable's folder. For C:\Apps\Tool\app.exe, InStrRev finds the last backslash
                ' at 13 and Mid keeps the first 12 characters, C:\Apps\Tool.
                strTemp += vbCrLf & "                          If Len(RunTimePath) < 1 And InStr(RunTimeConn, ACCESS_DB_DIR) > 0 Then RunTimePath = Mid(Application.ExecutablePath, 1, InStrRev(Application.ExecutablePath, ""\"") - 1)"
            Else
                ' Server.MapPath needs HttpContext.Current. The web variant can therefore resolve
                ' the token only during a request, unless RunTimePath was set beforehand.
                strTemp += vbCrLf & "                          If len(RunTimePath) < 1 and Instr(RunTimeConn, ACCESS_DB_DIR)>0 then RunTimePath = System.Web.HttpContext.Current.Server.MapPath("""")"
            End If
            ' The generated check runs on every read, even when the token is absent. With an empty
            ' RunTimePath the path becomes "\", but Replace then has nothing to change. Example:
            ' Data Source=[#ACCESS_DB_DIR#]db.mdb with path C:\Apps\Tool\ yields Data
            ' Source=C:\Apps\Tool\db.mdb.
            strTemp += vbCrLf & "                          if Right(RunTimePath,1) <>""\"" then RunTimePath = RunTimePath & ""\"""
            ' Replace swaps every occurrence of the token, and with no token in RunTimeConn the
            ' text comes back unchanged. RunTimeConn itself is never modified, so each read starts
            ' from the original text.
            strTemp += vbCrLf & "                          Return Replace(RunTimeConn, ACCESS_DB_DIR, RunTimePath) "
            strTemp += vbCrLf & "          "
            strTemp += vbCrLf & "                  End Get"
            strTemp += vbCrLf & "              End Property"

            strTemp += vbCrLf & " "
            strTemp += vbCrLf & "          Private strConn As String"
            strTemp += vbCrLf & " "
            strTemp += vbCrLf & "          '"
            strTemp += vbCrLf & "          '   Determines whether we have an extisting connection or not"
            strTemp += vbCrLf & "          '"
            ' Because the flag is Protected, a subclass of the generated class can read or reset
            ' it. Within the generated class, only CheckConnection sets it.
            strTemp += vbCrLf & "          Protected DidPreviouslyConnect As Boolean = False"
            strTemp += vbCrLf & " "
            strTemp += vbCrLf & "           ' Declare several events that can be used to provide information to"
            strTemp += vbCrLf & "             '   the front end."
            ' All three events are raised only from CheckConnection. Status comes before an
            ' attempt, completion with True comes after Open succeeds, and failure carries the
            ' exception message when the attempt throws.
            strTemp += vbCrLf & "             Public Event ConnectionStatusChange(ByVal status As String)"
            strTemp += vbCrLf & "             Public Event ConnectionFailure(ByVal reason As String)"
            strTemp += vbCrLf & "            Public Event ConnectionCompleted(ByVal success As Boolean)"
            strTemp += vbCrLf & " "
            ' Typed as IDbConnection so one field can hold either an OleDbConnection or a
            ' SqlConnection. ExecuteSQL and GetSQLCommand build their commands on it, while the
            ' adapter methods do not.
            strTemp += vbCrLf & "           Private _mainConnection As IDbConnection"
            strTemp += vbCrLf & " "
            ' The constructor opens nothing, and InitClass has an empty body. The first connection
            ' attempt waits until a data method calls CheckConnection.
            strTemp += vbCrLf & "          Public Sub New()"
            strTemp += vbCrLf & "          ' // Initialize the class' members."
            strTemp += vbCrLf & "          InitClass()"
            strTemp += vbCrLf & "           End Sub"
            strTemp += vbCrLf & "      Private Sub InitClass()"
            strTemp += vbCrLf & ""
            strTemp += vbCrLf & "           "
            strTemp += vbCrLf & "      End Sub"
            strTemp += vbCrLf & " "
            ' Returns True once a connection has been opened at some point, and False when the
            ' current attempt fails. Failures inside the Try become a False result and a
            ' ConnectionFailure event rather than an exception.
            strTemp += vbCrLf & "     Public Function CheckConnection() As Boolean"
            strTemp += vbCrLf & " "
            ' The flag is set only after Open succeeds and is never cleared in the generated
            ' class. Once connected, every later call returns True without checking whether the
            ' connection is still open.
            strTemp += vbCrLf & "         If Not DidPreviouslyConnect Then"
            ' Raised before the Try, so listeners see it on every attempt, including attempts that
            ' later fail.
            strTemp += vbCrLf & "             RaiseEvent ConnectionStatusChange(""Connecting to Database server.."")"
            strTemp += vbCrLf & "             Try"
            ' This read starts the folder resolution in ConnectionString if RunTimePath is still
            ' empty.
            strTemp += vbCrLf & "                 If Len(ConnectionString) < 1 Then"
            strTemp += vbCrLf & "                     ' // some error occured. Bubble it to caller and encapsulate Exception object"
            ' This Throw is caught by the Catch just below, so an empty connection string ends as
            ' a ConnectionFailure event and a False result, not as an exception.
            strTemp += vbCrLf & "                     Throw New Exception(""DataLib::CheckConnection --> No connection string specified!"")"
            strTemp += vbCrLf & "                     Exit Function"
            strTemp += vbCrLf & "                 End If"
            ' Cleared before the new object is built, so if the constructor throws, the field is
            ' Nothing rather than an older connection.
            strTemp += vbCrLf & "                 _mainConnection = Nothing"
            strTemp += vbCrLf & "                 "
            strTemp += vbCrLf & "                 If DBType = DB_ACCESS Then"
            ' ConnectionString is evaluated a second time here. The first read already filled
            ' RunTimePath and added its trailing backslash, so both reads give the same text.
            strTemp += vbCrLf & "                      _mainConnection = New OleDbConnection(ConnectionString)"
            strTemp += vbCrLf & "                 Else"
            strTemp += vbCrLf & "                      _mainConnection = New SqlConnection(ConnectionString)"
            strTemp += vbCrLf & "                 End If"
            ' If Open throws, DidPreviouslyConnect stays False, so the next data call starts the
            ' whole attempt again.
            strTemp += vbCrLf & "                 _mainConnection.Open()"
            strTemp += vbCrLf & "                 DidPreviouslyConnect = True"
            strTemp += vbCrLf & "                 ' Reflect the success by raising the proper event."
            strTemp += vbCrLf & "                 RaiseEvent ConnectionCompleted(True)"
            strTemp += vbCrLf & "                  Return True"
            strTemp += vbCrLf & "             Catch exp As Exception"
            strTemp += vbCrLf & "                 ' Unable to connect to SQL Server or MSDE"
            ' Only the message reaches listeners, and the exception object itself is dropped here.
            strTemp += vbCrLf & "                 RaiseEvent ConnectionFailure(exp.Message)"
            strTemp += vbCrLf & "                  Return False"
            strTemp += vbCrLf & "             End Try"
            ' Already connected, so no event is raised and no connection is touched.
            strTemp += vbCrLf & "          else"
            strTemp += vbCrLf & "             return true"
            strTemp += vbCrLf & "         End If"
            strTemp += vbCrLf & " "
            strTemp += vbCrLf & "     End Function"
            strTemp += vbCrLf & " "
            ' Each call builds its own DataSet and adapter from the SQL text, so results are never
            ' shared between calls.
            strTemp += vbCrLf & "     Public Function GetDataTable(ByVal strSQL As String) As DataTable"
            strTemp += vbCrLf & " "
            strTemp += vbCrLf & "         Try"
            strTemp += vbCrLf & " "
            ' The result of CheckConnection is not used here. The adapter opens and closes its own
            ' connection from ConnectionString, so _mainConnection plays no part in the fill.
            strTemp += vbCrLf & "             CheckConnection()"
            ' The returned table belongs to this fresh DataSet, and Fill names its first table
            ' Table by default.
            strTemp += vbCrLf & "             Dim myDS As New DataSet"
            strTemp += vbCrLf & "             Dim myDA As IDataAdapter"
            strTemp += vbCrLf & "             If DBType = DB_ACCESS Then"
            strTemp += vbCrLf & "             " & vbTab & "myDA = New OleDbDataAdapter(strSQL, ConnectionString)"
            strTemp += vbCrLf & "             Else"
            strTemp += vbCrLf & "             " & vbTab & "myDA = New SqlDataAdapter(strSQL, ConnectionString)"
            strTemp += vbCrLf & "             End If"
            ' AddWithKey brings primary-key information into the filled table, so PrimaryKey is
            ' set when the source table has one.
            strTemp += vbCrLf & "             myDA.MissingSchemaAction = MissingSchemaAction.AddWithKey"
            strTemp += vbCrLf & "             myDA.Fill(myDS)"
            ' Only the first result set is returned. A statement that returns no rowset leaves no
            ' table, and Tables(0) then throws, which the Catch wraps.
            strTemp += vbCrLf & "             Return myDS.Tables(0)"
            strTemp += vbCrLf & " "
            strTemp += vbCrLf & "         Catch ex As Exception"
            strTemp += vbCrLf & "             ' // some error occured. Bubble it to caller and encapsulate Exception object"
            ' Wrapping keeps the original as InnerException and prefixes the message with the
            ' method name; the other generated methods follow the same pattern.
            strTemp += vbCrLf & "             Throw New Exception(""DataLib::GetDataTable --> "" & ex.message, ex)"
            strTemp += vbCrLf & "         Finally"
            strTemp += vbCrLf & "         End Try"
            strTemp += vbCrLf & "     End Function"
            strTemp += vbCrLf & " "
            strTemp += vbCrLf & "     Public Function FillDataset(ByVal strSQL As String, ByVal callerDataset As DataSet, ByVal strDatasetName As String) As Boolean"
            strTemp += vbCrLf & " "
            strTemp += vbCrLf & "         Try"
            strTemp += vbCrLf & " "
            ' Here CheckConnection runs only before the first successful connect, and its result
            ' is ignored. The adapter below does not use _mainConnection anyway.
            strTemp += vbCrLf & "             If Not DidPreviouslyConnect Then CheckConnection()"
            strTemp += vbCrLf & "              Dim myDA As IDataAdapter"
            strTemp += vbCrLf & "              If DBType = DB_ACCESS Then"
            strTemp += vbCrLf & "              " & vbTab & "myDA = New OleDbDataAdapter(strSQL, ConnectionString)"
            strTemp += vbCrLf & "              Else"
            strTemp += vbCrLf & "              " & vbTab & "myDA = New SqlDataAdapter(strSQL, ConnectionString)"
            strTemp += vbCrLf & "              End If"
            ' With key information loaded, rows that share a primary key with rows already in the
            ' target table update those rows instead of being added again. This matters when the
            ' caller fills the same table twice.
            strTemp += vbCrLf & "              myDA.MissingSchemaAction = MissingSchemaAction.AddWithKey"
            ' The mapping puts the rows into the table that the caller names in callerDataset, adding
            ' to it if a table by that name already exists. The caller gets True or an exception.
            strTemp += vbCrLf & "              myDA.TableMappings.Add(""Table"", strDatasetName)"
            ' The caller's own DataSet is filled in place. With strDatasetName set to Orders, the
            ' rows go to the Orders table of callerDataset, which Fill creates if it is missing.
            strTemp += vbCrLf & "              myDA.Fill(callerDataset)"
            strTemp += vbCrLf & "              Return True"
            strTemp += vbCrLf & " "
            strTemp += vbCrLf & "         Catch ex As Exception"
            strTemp += vbCrLf & "             ' // some error occured. Bubble it to caller and encapsulate Exception object"
            strTemp += vbCrLf & "             Throw New Exception(""DataLib::FillDataSet --> "" & ex.message, ex)"
            strTemp += vbCrLf & "             return False"
            strTemp += vbCrLf & "         End Try"
            strTemp += vbCrLf & " "
            strTemp += vbCrLf & "     End Function"
            strTemp += vbCrLf & " "
            ' Returns Long, the count from ExecuteNonQuery. The command runs on the shared
            ' connection kept in _mainConnection, not on a new one.
            strTemp += vbCrLf & "     Public Function ExecuteSQL(ByVal strSQL As String) As Long"
            strTemp += vbCrLf & " "
            strTemp += vbCrLf & "         Try"
            strTemp += vbCrLf & " "
            ' After the first success the connection stays open across calls, so later calls go
            ' straight to building the command.
            strTemp += vbCrLf & "          If Not DidPreviouslyConnect Then CheckConnection()"
            strTemp += vbCrLf & "          Dim myCommand As IDbCommand"
            ' Unlike the adapter methods, this uses _mainConnection, so a failed CheckConnection
            ' shows up here as an exception from CreateCommand or ExecuteNonQuery, wrapped by the
            ' Catch.
            strTemp += vbCrLf & "          myCommand = _mainConnection.CreateCommand()"
            ' CommandType is left at its default, so strSQL runs as command text rather than as a
            ' stored procedure name.
            strTemp += vbCrLf & "          myCommand.CommandText = strSQL"
            ' ExecuteNonQuery returns the number of rows affected, widened here to Long; for
            ' statements other than INSERT, UPDATE and DELETE it is -1.
            strTemp += vbCrLf & "          ExecuteSQL = myCommand.ExecuteNonQuery()"
            strTemp += vbCrLf & " "
            strTemp += vbCrLf & "         Catch ex As Exception"
            strTemp += vbCrLf & "             ' // some error occured. Bubble it to caller and encapsulate Exception object"
            strTemp += vbCrLf & "             Throw New Exception(""DataLib::ExecuteSQL --> "" & ex.message , ex)"
            strTemp += vbCrLf & "         Finally"
            strTemp += vbCrLf & "         End Try"
            strTemp += vbCrLf & "     End Function"
            strTemp += vbCrLf & " "
            ' Returns a command bound to _mainConnection that has not been executed, so the caller
            ' sets anything else it needs and runs it. The result is assigned through the function
            ' name rather than with Return.
            strTemp += vbCrLf & "     Public Function GetSQLCommand(ByVal strSQL As String) As IDbCommand "
            strTemp += vbCrLf & " "
            strTemp += vbCrLf & "         Try"
            strTemp += vbCrLf & "          If Not DidPreviouslyConnect Then CheckConnection()"
            ' If no connection was ever opened, _mainConnection is Nothing here and CreateCommand
            ' throws. The Catch then wraps that exception with this method's name.
            strTemp += vbCrLf & "          GetSQLCommand = _mainConnection.CreateCommand()"
            strTemp += vbCrLf & "          GetSQLCommand.CommandText = strSQL"
            strTemp += vbCrLf & " "
            strTemp += vbCrLf & "         Catch ex As Exception"
            strTemp += vbCrLf & "             ' // some error occured. Bubble it to caller and encapsulate Exception object"
            strTemp += vbCrLf & "             Throw New Exception(""DataLib::GetSQLCommand --> "" & ex.message, ex)"
            strTemp += vbCrLf & "         End Try"
            strTemp += vbCrLf & "     End Function"
            ' Hands back an unfilled adapter built from the SQL text and ConnectionString. It is
            ' typed as IDbDataAdapter, so callers see one interface for both providers.
            strTemp += vbCrLf & "     Public Function GetSQLAdapter(ByVal strSQL As String) As IDbDataAdapter"
            strTemp += vbCrLf & " "
            strTemp += vbCrLf & "         Try"
            strTemp += vbCrLf & "         If Not DidPreviouslyConnect Then CheckConnection()"
            strTemp += vbCrLf & "         Dim myDA As IDbDataAdapter"
            strTemp += vbCrLf & "         If DBType = DB_ACCESS Then"
            ' The adapter carries its own connection string and is returned unopened;
            ' CheckConnection only affects _mainConnection.
            strTemp += vbCrLf & "              myDA = New OleDbDataAdapter(strSQL, ConnectionString)"
            strTemp += vbCrLf & "         Else"
            strTemp += vbCrLf & "              myDA = New SqlDataAdapter(strSQL, ConnectionString)"
            strTemp += vbCrLf & "         End If"
            ' Nothing has run against the database yet, so the caller must fill or update through
            ' the returned adapter itself.
            strTemp += vbCrLf & "         Return myDA"
            strTemp += vbCrLf & " "
            strTemp += vbCrLf & "         Catch ex As Exception"
            strTemp += vbCrLf & "             ' // some error occured. Bubble it to caller and encapsulate Exception object"
            strTemp += vbCrLf & "             Throw New Exception(""DataLib::GetSQLAdapter --> "" & ex.message, ex)"
            strTemp += vbCrLf & "         End Try"
            strTemp += vbCrLf & "     End Function"
            strTemp += vbCrLf & " "
            ' This closes the generated class, and one more blank line follows it in the output.
            strTemp += vbCrLf & " End Class"
            strTemp += vbCrLf & " "

        Catch ex As Exception
            ' Same reporting as the resx builders: the exception and this function's name go to
            ' ShowError, and control then moves on to the Return.
            ShowError(ex, "GetDataLib_Code")
        End Try

        ' The result always begins with a line break, from the first append onto Nothing, whether
        ' or not the build failed.
        Return strTemp

    End Function


    ''' <summary>
    ''' The output does not depend on the table or the name passed in. It is a fixed resx with
    ''' schema and header rows and no data entries, and on failure ShowError reports it and the
    ''' partial text is returned.
    ''' </summary>
    Public Function GetWebUI_ASPX_RESX_Procs(ByVal myTable As DataTable, ByVal strTName As String) As String

        ' Set by plain assignment at first use, so the text starts directly with the XML
        ' declaration.
        Dim strTemp As String
        Try

            ' The declaration has a space before its closing question mark, which XML allows.
            strTemp = "<?xml version=""1.0"" encoding=""utf-8"" ?>"
            strTemp += vbCrLf & "<root>"
            ' Indentation here uses tab characters instead of the spaces used in the detail-form
            ' resx. Whitespace between elements does not change the parsed content.
            strTemp += vbCrLf & vbTab & "<xsd:schema id=""root"" xmlns="""" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:msdata=""urn:schemas-microsoft-com:xml-msdata"">"
            strTemp += vbCrLf & vbTab & vbTab & "<xsd:element name=""root"" msdata:IsDataSet=""true"">"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & "<xsd:complexType>"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & "<xsd:choice maxOccurs=""unbounded"">"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<xsd:element name=""data"">"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<xsd:complexType>"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<xsd:sequence>"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<xsd:element name=""value"" type=""xsd:string"" minOccurs=""0"" msdata:Ordinal=""1"" />"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<xsd:element name=""comment"" type=""xsd:string"" minOccurs=""0"" msdata:Ordinal=""2"" />"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</xsd:sequence>"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<xsd:attribute name=""name"" type=""xsd:string"" />"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<xsd:attribute name=""type"" type=""xsd:string"" />"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<xsd:attribute name=""mimetype"" type=""xsd:string"" />"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</xsd:complexType>"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "</xsd:element>"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<xsd:element name=""resheader"">"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<xsd:complexType>"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<xsd:sequence>"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<xsd:element name=""value"" type=""xsd:string"" minOccurs=""0"" msdata:Ordinal=""1"" />"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</xsd:sequence>"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<xsd:attribute name=""name"" type=""xsd:string"" use=""required"" />"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</xsd:complexType>"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "</xsd:element>"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & vbTab & "</xsd:choice>"
            strTemp += vbCrLf & vbTab & vbTab & vbTab & "</xsd:complexType>"
            strTemp += vbCrLf & vbTab & vbTab & "</xsd:element>"
            strTemp += vbCrLf & vbTab & "</xsd:schema>"
            ' The four headers each carry the name attribute the schema requires. The reader and
            ' writer values use the same assembly-qualified names as the detail-form resx, while
            ' the version value differs.
            strTemp += vbCrLf & vbTab & "<resheader name=""ResMimeType"">"
            strTemp += vbCrLf & vbTab & vbTab & "<value>text/microsoft-resx</value>"
            strTemp += vbCrLf & vbTab & "</resheader>"
            strTemp += vbCrLf & vbTab & "<resheader name=""Version"">"
            strTemp += vbCrLf & vbTab & vbTab & "<value>1.0.0.0</value>"
            strTemp += vbCrLf & vbTab & "</resheader>"
            strTemp += vbCrLf & vbTab & "<resheader name=""Reader"">"
            strTemp += vbCrLf & vbTab & vbTab & "<value>System.Resources.ResXResourceReader, System.Windows.Forms, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089</value>"
            strTemp += vbCrLf & vbTab & "</resheader>"
            strTemp += vbCrLf & vbTab & "<resheader name=""Writer"">"
            strTemp += vbCrLf & vbTab & vbTab & "<value>System.Resources.ResXResourceWriter, System.Windows.Forms, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089</value>"
            strTemp += vbCrLf & vbTab & "</resheader>"
            ' The root element closes straight after the headers with no data entries, so a reader
            ' of this file finds no resources.
            strTemp += vbCrLf & "</root>"

        Catch ex As Exception
            ' Same error path as the other builders, and the table and name parameters play no
            ' part in it.
            ShowError(ex, "GetWebUI_ASPX_RESX_Procs")
        End Try

        ' Returns the fixed text, or its prefix after a failure.
        Return strTemp

    End Function

End Class
