' Builds the complete text of a .resx resource file for a generated Windows list form and returns
' it as one string assembled line by line. The single function writes, in order, the XML
' declaration, the standard ResX comment header, an inline XSD schema, the four resheader entries,
' and then fixed designer entries for the form's controls. The table name passed in appears in two
' places, with each space turned into an underscore. Nothing is written to disk here; the caller
' receives the string and decides where it goes.
Option Compare Text

#Region " Imports statement "

Imports System
Imports System.Text
Imports System.Xml
Imports System.Math

Imports System.Data
Imports System.Data.SqlClient

Imports System.ComponentModel

Imports CodeGenDataLib

#End Region

Partial Public Class CodeGen

#Region " Generate Win List Restx "

    ''' <summary>
    ''' Uses the function name itself as the accumulator. Each statement appends vbCrLf and then one
    ''' more line, so the result has CRLF line breaks. It starts with the XML declaration, with no
    ''' leading break, and ends at &lt;/root&gt;, with no trailing break. For strTName = "Order
    ''' Details" the text contains lvwOrder_Details.Modifiers and a form name of Order_DetailsList;
    ''' every other line is identical for any input.
    ''' </summary>
    Public Function GetWin_ListRSX(ByVal myTable As DataTable, _
      ByVal strTName As String) As String
        ' If any statement throws, ShowError receives the exception and the method name and
        ' nothing is rethrown. The function then returns whatever text the function-name variable
        ' held at that moment, so a caller gets no exception and cannot assume the string is
        ' complete.
        Try
            ' A doubled quote inside a VB string literal produces a single quote character in the
            ' output, so this line emits a normal XML declaration with quoted version and encoding
            ' values.
            GetWin_ListRSX = "<?xml version=""1.0"" encoding=""utf-8""?>"
            GetWin_ListRSX += vbCrLf + "<root>"
            ' From here to the closing --> line is an XML comment copied word for word into the
            ' output. It documents the ResX format for human readers, and editing it does not
            ' change how the file is read. The one constraint is that no double hyphen may appear
            ' inside it, because XML does not allow that sequence within a comment.
            GetWin_ListRSX += vbCrLf + "  <!-- "
            GetWin_ListRSX += vbCrLf + "            Microsoft ResX Schema "
            GetWin_ListRSX += vbCrLf + "        "
            GetWin_ListRSX += vbCrLf + "            Version 1.3"
            GetWin_ListRSX += vbCrLf + "                "
            GetWin_ListRSX += vbCrLf + "            The primary goals of this format is to allow a simple XML format "
            GetWin_ListRSX += vbCrLf + "            that is mostly human readable. The generation and parsing of the "
            GetWin_ListRSX += vbCrLf + "            various data types are done through the TypeConverter classes "
            GetWin_ListRSX += vbCrLf + "            associated with the data types."
            GetWin_ListRSX += vbCrLf + "        "
            GetWin_ListRSX += vbCrLf + "            Example:"
            GetWin_ListRSX += vbCrLf + "        "
            GetWin_ListRSX += vbCrLf + "                ... ado.net/XML headers & schema ..."
            GetWin_ListRSX += vbCrLf + "                <resheader name=""resmimetype"">text/microsoft-resx</resheader>"
            GetWin_ListRSX += vbCrLf + "                <resheader name=""version"">1.3</resheader>"
            GetWin_ListRSX += vbCrLf + "                <resheader name=""reader"">System.Resources.ResXResourceReader, System.Windows.Forms, ...</resheader>"
            GetWin_ListRSX += vbCrLf + "                <resheader name=""writer"">System.Resources.ResXResourceWriter, System.Windows.Forms, ...</resheader>"
            GetWin_ListRSX += vbCrLf + "                <data name=""Name1"">this is my long string</data>"
            GetWin_ListRSX += vbCrLf + "                <data name=""Color1"" type=""System.Drawing.Color, System.Drawing"">Blue</data>"
            GetWin_ListRSX += vbCrLf + "                <data name=""Bitmap1"" mimetype=""application/x-microsoft.net.object.binary.base64"">"
            GetWin_ListRSX += vbCrLf + "                    [base64 mime encoded serialized .NET Framework object]"
            GetWin_ListRSX += vbCrLf + "                </data>"
            GetWin_ListRSX += vbCrLf + "                <data name=""Icon1"" type=""System.Drawing.Icon, System.Drawing"" mimetype=""application/x-microsoft.net.object.bytearray.base64"">"
            GetWin_ListRSX += vbCrLf + "                    [base64 mime encoded string representing a byte array form of the .NET Framework object]"
            GetWin_ListRSX += vbCrLf + "                </data>"
            GetWin_ListRSX += vbCrLf + "        "
            GetWin_ListRSX += vbCrLf + "            There are any number of ""resheader"" rows that contain simple "
            GetWin_ListRSX += vbCrLf + "            name/value pairs."
            GetWin_ListRSX += vbCrLf + "            "
            GetWin_ListRSX += vbCrLf + "            Each data row contains a name, and value. The row also contains a "
            GetWin_ListRSX += vbCrLf + "            type or mimetype. Type corresponds to a .NET class that support "
            GetWin_ListRSX += vbCrLf + "            text/value conversion through the TypeConverter architecture. "
            GetWin_ListRSX += vbCrLf + "            Classes that don't support this are serialized and stored with the "
            GetWin_ListRSX += vbCrLf + "            mimetype set."
            GetWin_ListRSX += vbCrLf + "                     "
            GetWin_ListRSX += vbCrLf + "            The mimetype is used for serialized objects, and tells the "
            GetWin_ListRSX += vbCrLf + "            ResXResourceReader how to depersist the object. This is currently not "
            GetWin_ListRSX += vbCrLf + "            extensible. For a given mimetype the value must be set accordingly:"
            GetWin_ListRSX += vbCrLf + "        "
            GetWin_ListRSX += vbCrLf + "            Note - application/x-microsoft.net.object.binary.base64 is the format "
            GetWin_ListRSX += vbCrLf + "                   that the ResXResourceWriter will generate, however the reader can "
            GetWin_ListRSX += vbCrLf + "                   read any of the formats listed below."
            GetWin_ListRSX += vbCrLf + "        "
            GetWin_ListRSX += vbCrLf + "            mimetype: application/x-microsoft.net.object.binary.base64"
            GetWin_ListRSX += vbCrLf + "            value   : The object must be serialized with "
            GetWin_ListRSX += vbCrLf + "                    : System.Serialization.Formatters.Binary.BinaryFormatter"
            GetWin_ListRSX += vbCrLf + "                    : and then encoded with base64 encoding."
            GetWin_ListRSX += vbCrLf + "        "
            GetWin_ListRSX += vbCrLf + "            mimetype: application/x-microsoft.net.object.soap.base64"
            GetWin_ListRSX += vbCrLf + "            value   : The object must be serialized with "
            GetWin_ListRSX += vbCrLf + "                    : System.Runtime.Serialization.Formatters.Soap.SoapFormatter"
            GetWin_ListRSX += vbCrLf + "                    : and then encoded with base64 encoding."
            GetWin_ListRSX += vbCrLf + "            mimetype: application/x-microsoft.net.object.bytearray.base64"
            GetWin_ListRSX += vbCrLf + "            value   : The object must be serialized into a byte array "
            GetWin_ListRSX += vbCrLf + "                    : using a System.ComponentModel.TypeConverter"
            GetWin_ListRSX += vbCrLf + "                    : and then encoded with base64 encoding."
            GetWin_ListRSX += vbCrLf + "        -->"
            ' Inline XSD schema that declares root as a data set holding any mix of data and
            ' resheader elements. Each data element carries optional value and comment children
            ' plus name, type and mimetype attributes, while each resheader requires a name. Every
            ' entry emitted further down must fit this shape.
            GetWin_ListRSX += vbCrLf + "  <xsd:schema id=""root"" xmlns="""" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:msdata=""urn:schemas-microsoft-com:xml-msdata"">"
            GetWin_ListRSX += vbCrLf + "    <xsd:element name=""root"" msdata:IsDataSet=""true"">"
            GetWin_ListRSX += vbCrLf + "      <xsd:complexType>"
            GetWin_ListRSX += vbCrLf + "        <xsd:choice maxOccurs=""unbounded"">"
            GetWin_ListRSX += vbCrLf + "          <xsd:element name=""data"">"
            GetWin_ListRSX += vbCrLf + "            <xsd:complexType>"
            GetWin_ListRSX += vbCrLf + "              <xsd:sequence>"
            GetWin_ListRSX += vbCrLf + "                <xsd:element name=""value"" type=""xsd:string"" minOccurs=""0"" msdata:Ordinal=""1"" />"
            GetWin_ListRSX += vbCrLf + "                <xsd:element name=""comment"" type=""xsd:string"" minOccurs=""0"" msdata:Ordinal=""2"" />"
            GetWin_ListRSX += vbCrLf + "              </xsd:sequence>"
            GetWin_ListRSX += vbCrLf + "              <xsd:attribute name=""name"" type=""xsd:string"" msdata:Ordinal=""1"" />"
            GetWin_ListRSX += vbCrLf + "              <xsd:attribute name=""type"" type=""xsd:string"" msdata:Ordinal=""3"" />"
            GetWin_ListRSX += vbCrLf + "              <xsd:attribute name=""mimetype"" type=""xsd:string"" msdata:Ordinal=""4"" />"
            GetWin_ListRSX += vbCrLf + "            </xsd:complexType>"
            GetWin_ListRSX += vbCrLf + "          </xsd:element>"
            GetWin_ListRSX += vbCrLf + "          <xsd:element name=""resheader"">"
            GetWin_ListRSX += vbCrLf + "            <xsd:complexType>"
            GetWin_ListRSX += vbCrLf + "              <xsd:sequence>"
            GetWin_ListRSX += vbCrLf + "                <xsd:element name=""value"" type=""xsd:string"" minOccurs=""0"" msdata:Ordinal=""1"" />"
            GetWin_ListRSX += vbCrLf + "              </xsd:sequence>"
            GetWin_ListRSX += vbCrLf + "              <xsd:attribute name=""name"" type=""xsd:string"" use=""required"" />"
            GetWin_ListRSX += vbCrLf + "            </xsd:complexType>"
            GetWin_ListRSX += vbCrLf + "          </xsd:element>"
            GetWin_ListRSX += vbCrLf + "        </xsd:choice>"
            GetWin_ListRSX += vbCrLf + "      </xsd:complexType>"
            GetWin_ListRSX += vbCrLf + "    </xsd:element>"
            GetWin_ListRSX += vbCrLf + "  </xsd:schema>"
            ' Emits the four resheader entries, which mark the content as ResX text and name the
            ' reader and writer types. The values are written verbatim, including the assembly
            ' version and public key token text inside the type names, so any change must keep
            ' each name a single well-formed assembly-qualified string.
            GetWin_ListRSX += vbCrLf + "  <resheader name=""resmimetype"">"
            GetWin_ListRSX += vbCrLf + "    <value>text/microsoft-resx</value>"
            GetWin_ListRSX += vbCrLf + "  </resheader>"
            GetWin_ListRSX += vbCrLf + "  <resheader name=""version"">"
            GetWin_ListRSX += vbCrLf + "    <value>1.3</value>"
            GetWin_ListRSX += vbCrLf + "  </resheader>"
            GetWin_ListRSX += vbCrLf + "  <resheader name=""reader"">"
            GetWin_ListRSX += vbCrLf + "    <value>System.Resources.ResXResourceReader, System.Windows.Forms, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089</value>"
            GetWin_ListRSX += vbCrLf + "  </resheader>"
            GetWin_ListRSX += vbCrLf + "  <resheader name=""writer"">"
            GetWin_ListRSX += vbCrLf + "    <value>System.Resources.ResXResourceWriter, System.Windows.Forms, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089</value>"
            GetWin_ListRSX += vbCrLf + "  </resheader>"
            ' Designer-only entries begin here: a DrawGrid flag for each tab container, then a
            ' Modifiers value for each control. Each typed entry names its type in the type
            ' attribute, so that the value text, such as True or Assembly, can be turned back into
            ' that type through its TypeConverter. Assembly is the MemberAttributes value for
            ' Friend-level access.
            GetWin_ListRSX += vbCrLf + "  <data name=""TabControl1.DrawGrid"" type=""System.Boolean, mscorlib, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            GetWin_ListRSX += vbCrLf + "    <value>True</value>"
            GetWin_ListRSX += vbCrLf + "  </data>"
            GetWin_ListRSX += vbCrLf + "  <data name=""TabControl1.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            GetWin_ListRSX += vbCrLf + "    <value>Assembly</value>"
            GetWin_ListRSX += vbCrLf + "  </data>"
            GetWin_ListRSX += vbCrLf + "  <data name=""TabPage1.DrawGrid"" type=""System.Boolean, mscorlib, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            GetWin_ListRSX += vbCrLf + "    <value>True</value>"
            GetWin_ListRSX += vbCrLf + "  </data>"
            GetWin_ListRSX += vbCrLf + "  <data name=""TabPage1.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            GetWin_ListRSX += vbCrLf + "    <value>Assembly</value>"
            GetWin_ListRSX += vbCrLf + "  </data>"
            GetWin_ListRSX += vbCrLf + "  <data name=""cmdRefresh.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            GetWin_ListRSX += vbCrLf + "    <value>Assembly</value>"
            GetWin_ListRSX += vbCrLf + "  </data>"
            ' The only control name that depends on the input: the list view is lvw followed by
            ' the table name, with spaces replaced by underscores because an identifier cannot
            ' contain a space. Replace changes only spaces, so any other character in strTName,
            ' including one that is invalid in an identifier or XML attribute, passes through
            ' unchanged.
            GetWin_ListRSX += vbCrLf + "  <data name=""lvw" & Replace(strTName, " ", "_") & ".Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            GetWin_ListRSX += vbCrLf + "    <value>Assembly</value>"
            GetWin_ListRSX += vbCrLf + "  </data>"
            GetWin_ListRSX += vbCrLf + "  <data name=""cmdDetail.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            GetWin_ListRSX += vbCrLf + "    <value>Assembly</value>"
            GetWin_ListRSX += vbCrLf + "  </data>"
            GetWin_ListRSX += vbCrLf + "  <data name=""lblTotal.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            GetWin_ListRSX += vbCrLf + "    <value>Assembly</value>"
            GetWin_ListRSX += vbCrLf + "  </data>"
            GetWin_ListRSX += vbCrLf + "  <data name=""cmdClose.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            GetWin_ListRSX += vbCrLf + "    <value>Assembly</value>"
            GetWin_ListRSX += vbCrLf + "  </data>"
            GetWin_ListRSX += vbCrLf + "  <data name=""cmdDelete.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            GetWin_ListRSX += vbCrLf + "    <value>Assembly</value>"
            GetWin_ListRSX += vbCrLf + "  </data>"
            GetWin_ListRSX += vbCrLf + "  <data name=""cmdNew.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            GetWin_ListRSX += vbCrLf + "    <value>Assembly</value>"
            GetWin_ListRSX += vbCrLf + "  </data>"
            GetWin_ListRSX += vbCrLf + "  <data name=""ImageList1.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            GetWin_ListRSX += vbCrLf + "    <value>Assembly</value>"
            GetWin_ListRSX += vbCrLf + "  </data>"
            ' Location of ImageList1 in the designer's component tray, stored as a Point in the
            ' "x, y" text form that the Point converter parses back into two integers.
            GetWin_ListRSX += vbCrLf + "  <data name=""ImageList1.Location"" type=""System.Drawing.Point, System.Drawing, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"">"
            GetWin_ListRSX += vbCrLf + "    <value>17, 17</value>"
            GetWin_ListRSX += vbCrLf + "  </data>"
            ' The form-name entry has no type attribute, so its value is read as a plain string.
            ' That value is the table name with underscores for spaces, followed by List, so
            ' "Order Details" gives Order_DetailsList. The + and & on the next line both
            ' concatenate here, because every operand is a String.
            GetWin_ListRSX += vbCrLf + "  <data name=""$this.Name"">"
            GetWin_ListRSX += vbCrLf + "    <value>" + Replace(strTName, " ", "_") & "List</value>"
            GetWin_ListRSX += vbCrLf + "  </data>"
            ' Height of the designer's component tray, typed as Int32 so that the text 28 converts
            ' back to an integer.
            GetWin_ListRSX += vbCrLf + "  <data name=""$this.TrayHeight"" type=""System.Int32, mscorlib, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
            GetWin_ListRSX += vbCrLf + "    <value>28</value>"
            GetWin_ListRSX += vbCrLf + "  </data>"
            ' Closes the root element that was opened after the XML declaration; no line break
            ' follows it.
            GetWin_ListRSX += vbCrLf + "</root>"
        Catch ex As Exception
            ' ShowError is given the method name so that the error report identifies which
            ' generator failed. Execution then falls through to End Function, returning the
            ' partial string.
            Call ShowError(ex, "GetWin_ListRSX")
        End Try
    End Function

#End Region

End Class
