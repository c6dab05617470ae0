' Produces, as plain strings, the text of the files a generated Windows Forms project needs: an
' assembly attributes file, a project file, an MDI parent form with its resource file, and a
' shared comment header. Each builder starts from fixed template text and pastes caller-supplied
' fragments in verbatim at fixed points, so the caller must pre-format each fragment for where it
' lands. The MDI form code and its RESX both name the same fixed menu fields, so they must be
' generated to match. Two helpers read a DataTable to pick a key column and to list the other
' columns for SQL. Option Compare Text makes the column-name comparison below case-insensitive.
Option Compare Text

Partial Public Class CodeGen

#Region " Get Project File Contents"
	Public Function GetProj_AssemblyInfo(ByVal strProj As String, ByVal strCompany As String, ByVal strTitle As String, ByVal strAssGUIID As String) As String
		' Starts as Nothing; VB's &= treats Nothing as an empty string, so the first append yields
		' just a newline and the file opens with blank lines.
		Dim strOutput As String

		strOutput &= vbNewLine
		strOutput &= vbNewLine & "Imports System.Reflection"
		strOutput &= vbNewLine & "Imports System.Runtime.InteropServices"
		strOutput &= vbNewLine
		' The shared header is placed at file level here and carries the current time, so two
		' calls for the same project give different text.
		strOutput &= vbNewLine & Get_Module_Comment_Header(strProj, "Assembly Info") 
		strOutput &= vbNewLine & "' General Information about an assembly is controlled through the following "
		strOutput &= vbNewLine & "' set of attributes. Change these attribute values to modify the information"
		strOutput &= vbNewLine & "' associated with an assembly."
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "' Review the values of the assembly attributes"
		strOutput &= vbNewLine & ""
		' AssemblyTitle takes strTitle while AssemblyProduct takes strProj, so the title and
		' product name can differ.
		strOutput &= vbNewLine & "<Assembly: AssemblyTitle(""" & strTitle & """)> "
		strOutput &= vbNewLine & "<Assembly: AssemblyDescription("""")> "
		strOutput &= vbNewLine & "<Assembly: AssemblyCompany(""" & strCompany & """)> "
		strOutput &= vbNewLine & "<Assembly: AssemblyProduct(""" & strProj & """)> "
		strOutput &= vbNewLine & "<Assembly: AssemblyCopyright("""")> "
		strOutput &= vbNewLine & "<Assembly: AssemblyTrademark("""")> "
		' Declaring CLSCompliant(True) makes the compiler check the generated project's public
		' members for CLS compliance.
		strOutput &= vbNewLine & "<Assembly: CLSCompliant(True)> "
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "'The following GUID is for the ID of the typelib if this project is exposed to COM"
		' This GUID is a separate parameter from the ProjectGuid written by Get_Win_Project_File,
		' so the caller decides whether they match.
		strOutput &= vbNewLine & "<Assembly: Guid(""" & strAssGUIID & """)> "
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "' Version information for an assembly consists of the following four values:"
		strOutput &= vbNewLine & "'"
		strOutput &= vbNewLine & "'      Major Version"
		strOutput &= vbNewLine & "'      Minor Version "
		strOutput &= vbNewLine & "'      Build Number"
		strOutput &= vbNewLine & "'      Revision"
		strOutput &= vbNewLine & "'"
		strOutput &= vbNewLine & "' You can specify all the values or you can default the Build and Revision Numbers "
		strOutput &= vbNewLine & "' by using the '*' as shown below:"
		strOutput &= vbNewLine & ""
		' With '*' the compiler fills in the build and revision numbers, so each build of the
		' generated project gets a new version.
		strOutput &= vbNewLine & "<Assembly: AssemblyVersion(""1.0.*"")> "
		strOutput &= vbNewLine & ""

		Return strOutput
	End Function

	''' <summary>
	''' Returns the XML project file. strProj becomes both AssemblyName and RootNamespace, strGUIID
	''' the ProjectGuid, and strStartUpForm is qualified with the project name: strProj "Inventory"
	''' and strStartUpForm "MDIForm" give StartupObject "Inventory.MDIForm". strFileDependencies is
	''' pasted unchanged between the Include tags, so the result is well-formed XML only if that
	''' fragment is.
	''' </summary>
	Public Function Get_Win_Project_File(ByVal strProj As String, ByVal strFileDependencies As String, ByVal strGUIID As String, ByVal strStartUpForm As String) As String
		Dim strOutput As String = "<VisualStudioProject>"
		strOutput &= vbNewLine & "    <VisualBasic"
		strOutput &= vbNewLine & "        ProjectType = ""Local"""
		strOutput &= vbNewLine & "        ProductVersion = ""7.0.9466"""
		strOutput &= vbNewLine & "        SchemaVersion = ""1.0"""
		strOutput &= vbNewLine & "        ProjectGuid = """ & strGUIID & """"
		strOutput &= vbNewLine & "    >"
		strOutput &= vbNewLine & "        <Build>"
		strOutput &= vbNewLine & "            <Settings"
		strOutput &= vbNewLine & "                ApplicationIcon = """""
		strOutput &= vbNewLine & "                AssemblyKeyContainerName = """""
		strOutput &= vbNewLine & "                AssemblyName = """ & strProj & """"
		strOutput &= vbNewLine & "                AssemblyOriginatorKeyFile = """""
		strOutput &= vbNewLine & "                AssemblyOriginatorKeyMode = ""None"""
		strOutput &= vbNewLine & "                DefaultClientScript = ""JScript"""
		strOutput &= vbNewLine & "                DefaultHTMLPageLayout = ""Grid"""
		strOutput &= vbNewLine & "                DefaultTargetSchema = ""IE50"""
		strOutput &= vbNewLine & "                DelaySign = ""false"""
		' WinExe output together with StartupObject makes the generated project a windowed
		' executable that starts from the named form class.
		strOutput &= vbNewLine & "                OutputType = ""WinExe"""
		strOutput &= vbNewLine & "                OptionCompare = ""Binary"""
		strOutput &= vbNewLine & "                OptionExplicit = ""On"""
		' The generated project requires declarations but allows implicit narrowing conversions
		' and late binding.
		strOutput &= vbNewLine & "                OptionStrict = ""Off"""
		strOutput &= vbNewLine & "                RootNamespace = """ & strProj & """"
		strOutput &= vbNewLine & "                StartupObject = """ & strProj & "." & strStartUpForm & """"
		strOutput &= vbNewLine & "            >"
		' The Debug and Release configurations differ only in DefineDebug, DebugSymbols,
		' IncrementalBuild and Optimize; both write to bin\ and both define TRACE.
		strOutput &= vbNewLine & "                <Config"
		strOutput &= vbNewLine & "                    Name = ""Debug"""
		strOutput &= vbNewLine & "                    BaseAddress = ""285212672"""
		strOutput &= vbNewLine & "                    ConfigurationOverrideFile = """""
		strOutput &= vbNewLine & "                    DefineConstants = """""
		strOutput &= vbNewLine & "                    DefineDebug = ""true"""
		strOutput &= vbNewLine & "                    DefineTrace = ""true"""
		strOutput &= vbNewLine & "                    DebugSymbols = ""true"""
		strOutput &= vbNewLine & "                    IncrementalBuild = ""true"""
		strOutput &= vbNewLine & "                    Optimize = ""false"""
		strOutput &= vbNewLine & "                    OutputPath = ""bin\"""
		strOutput &= vbNewLine & "                    RegisterForComInterop = ""false"""
		strOutput &= vbNewLine & "                    RemoveIntegerChecks = ""false"""
		strOutput &= vbNewLine & "                    TreatWarningsAsErrors = ""false"""
		strOutput &= vbNewLine & "                    WarningLevel = ""1"""
		strOutput &= vbNewLine & "                />"
		strOutput &= vbNewLine & "                <Config"
		strOutput &= vbNewLine & "                    Name = ""Release"""
		strOutput &= vbNewLine & "                    BaseAddress = ""285212672"""
		strOutput &= vbNewLine & "                    ConfigurationOverrideFile = """""
		strOutput &= vbNewLine & "                    DefineConstants = """""
		strOutput &= vbNewLine & "                    DefineDebug = ""false"""
		strOutput &= vbNewLine & "                    DefineTrace = ""true"""
		strOutput &= vbNewLine & "                    DebugSymbols = ""false"""
		strOutput &= vbNewLine & "                    IncrementalBuild = ""false"""
		strOutput &= vbNewLine & "                    Optimize = ""true"""
		strOutput &= vbNewLine & "                    OutputPath = ""bin\"""
		strOutput &= vbNewLine & "                    RegisterForComInterop = ""false"""
		strOutput &= vbNewLine & "                    RemoveIntegerChecks = ""false"""
		strOutput &= vbNewLine & "                    TreatWarningsAsErrors = ""false"""
		strOutput &= vbNewLine & "                    WarningLevel = ""1"""
		strOutput &= vbNewLine & "                />"
		strOutput &= vbNewLine & "            </Settings>"
		' These references cover the namespaces listed under Imports and the form, drawing and
		' data types the generated code uses.
		strOutput &= vbNewLine & "            <References>"
		strOutput &= vbNewLine & "                <Reference"
		strOutput &= vbNewLine & "                    Name = ""System"""
		strOutput &= vbNewLine & "                    AssemblyName = ""System"""
		strOutput &= vbNewLine & "                />"
		strOutput &= vbNewLine & "                <Reference"
		strOutput &= vbNewLine & "                    Name = ""System.Data"""
		strOutput &= vbNewLine & "                    AssemblyName = ""System.Data"""
		strOutput &= vbNewLine & "                />"
		strOutput &= vbNewLine & "                <Reference"
		strOutput &= vbNewLine & "                    Name = ""System.Drawing"""
		strOutput &= vbNewLine & "                    AssemblyName = ""System.Drawing"""
		strOutput &= vbNewLine & "                />"
		strOutput &= vbNewLine & "                <Reference"
		strOutput &= vbNewLine & "                    Name = ""System.Windows.Forms"""
		strOutput &= vbNewLine & "                    AssemblyName = ""System.Windows.Forms"""
		strOutput &= vbNewLine & "                />"
		strOutput &= vbNewLine & "                <Reference"
		strOutput &= vbNewLine & "                    Name = ""System.XML"""
		strOutput &= vbNewLine & "                    AssemblyName = ""System.Xml"""
		strOutput &= vbNewLine & "                />"
		strOutput &= vbNewLine & "            </References>"
		strOutput &= vbNewLine & "            <Imports>"
		' Project-level imports make these namespaces usable in every generated file without
		' Imports statements, which is why the MDI form template can call MsgBox and Application
		' unqualified.
		strOutput &= vbNewLine & "                <Import Namespace = ""Microsoft.VisualBasic"" />"
		strOutput &= vbNewLine & "                <Import Namespace = ""System"" />"
		strOutput &= vbNewLine & "                <Import Namespace = ""System.Collections"" />"
		strOutput &= vbNewLine & "                <Import Namespace = ""System.Data"" />"
		strOutput &= vbNewLine & "                <Import Namespace = ""System.Drawing"" />"
		strOutput &= vbNewLine & "                <Import Namespace = ""System.Diagnostics"" />"
		strOutput &= vbNewLine & "                <Import Namespace = ""System.Windows.Forms"" />"
		strOutput &= vbNewLine & "            </Imports>"
		strOutput &= vbNewLine & "        </Build>"
		strOutput &= vbNewLine & "        <Files>"
		strOutput &= vbNewLine & "            <Include>"
		' Placed on its own line with no indentation added, so the caller controls both the File
		' elements and their layout.
		strOutput &= vbNewLine & strFileDependencies
		strOutput &= vbNewLine & "            </Include>"
		strOutput &= vbNewLine & "        </Files>"
		strOutput &= vbNewLine & "    </VisualBasic>"
		strOutput &= vbNewLine & "</VisualStudioProject>"
		strOutput &= vbNewLine
		strOutput &= vbNewLine
		strOutput &= vbNewLine
		strOutput &= vbNewLine

		Return strOutput
	End Function

	''' <summary>
	''' Returns a block of VB comment lines stamped with the project name, module name and current
	''' time. The first line is a bare apostrophe with no indentation and the rest are indented four
	''' spaces. The block ends with a newline, so code appended after it starts on a fresh line.
	''' </summary>
	Public Function Get_Module_Comment_Header(ByVal strProj As String, ByVal strModule As String) As String
		Dim strOutput As String = "'"
		strOutput &= vbNewLine & "    '***************************************************************************************"
		strOutput &= vbNewLine & "    '   The code was automatically generated by the Codegen.NET Rapid Application"
		strOutput &= vbNewLine & "    '   Development Tool. Please visit Example Software Inc. at:"
		strOutput &= vbNewLine & "    '"
		strOutput &= vbNewLine & "    '           CodeGen.NET RAD Tool by Example Software Inc."
		strOutput &= vbNewLine & "    '           100 Main Street"
		strOutput &= vbNewLine & "    '           Suite 100"
		strOutput &= vbNewLine & "    '           Springfield, ST 00000"
		strOutput &= vbNewLine & "    '"
		strOutput &= vbNewLine & "    '           http://www.example-software.example"
		strOutput &= vbNewLine & "    '           Phone: (555) 010-0100"
		strOutput &= vbNewLine & "    '           Fax: (555) 010-0101"
		strOutput &= vbNewLine & "    '           E-Mail: sales@example-software.example"
		strOutput &= vbNewLine & "    '"
		strOutput &= vbNewLine & "    '***************************************************************************************"
		strOutput &= vbNewLine & "    '"
		strOutput &= vbNewLine & "    '           Project Name: " & strProj
		strOutput &= vbNewLine & "    '           Module Name: " & strModule
		' Now is converted to text with the current culture's date format, so the layout of the
		' stamp depends on the machine that runs the generator.
		strOutput &= vbNewLine & "    '           Date Created/Generated: " & Now()
		strOutput &= vbNewLine & "    '"
		strOutput &= vbNewLine & "    '       Modifications"
		strOutput &= vbNewLine & "    '       -------------"
		strOutput &= vbNewLine & "    '"
		strOutput &= vbNewLine & "    '   Developer           Date Modified           Changes"
		strOutput &= vbNewLine & "    '   ---------           -------------           -------"
		' Now is read a second time here, so this stamp can differ from the one above if the clock
		' advances between the two reads.
		strOutput &= vbNewLine & "    '   CodeGen.NET         " & Now & "           Initial Code Creation"
		strOutput &= vbNewLine & "    '"
		strOutput &= vbNewLine & "    '"
		strOutput &= vbNewLine & "    '***************************************************************************************"
		strOutput &= vbNewLine & "    '"
		strOutput &= vbNewLine

		Return strOutput
	End Function

	''' <summary>
	''' Returns a new random GUID in the 36-character hyphenated text form, suitable for ProjectGuid
	''' or the assembly Guid attribute. If an exception is raised it is passed to ShowError with
	''' this method's name, and the function then ends without a Return, yielding Nothing.
	''' </summary>
	Public Function GetGUIID() As String
		Try
			Return System.Guid.NewGuid.ToString
		Catch ex As Exception
			ShowError( ex , "GetGUIID" )
		End Try
	End Function

	''' <summary>
	''' Picks the column to treat as the table's key: the first column of PrimaryKey if a key is
	''' set, otherwise the table's first column.
	''' </summary>
	Public Function Get_Table_KeyName(ByVal myTable As System.Data.DataTable) As DataColumn
		Dim myPK As System.Data.DataColumn
		Dim aryPrimaryKey() As System.Data.DataColumn
		Dim intIndex As Integer

		Try
			' PrimaryKey is an empty array when no key is set; GetUpperBound(0) is then -1 and the
			' loop body never runs, leaving myPK as Nothing.
			aryPrimaryKey = myTable.PrimaryKey
			' Only the first key column is taken; for a composite key (OrderID, LineNo) the result
			' is OrderID.
			For intIndex = 0 To aryPrimaryKey.GetUpperBound(0)
				myPK = aryPrimaryKey(intIndex)
				Exit For
			Next intIndex
			' Falling back to the first column means a table with no declared key still yields a
			' column.
			If myPK Is Nothing Then
				' A table with no columns makes Item(0) throw; the Catch passes it to ShowError
				' and Nothing is returned. A Nothing myTable fails the same way at PrimaryKey.
				myPK = myTable.Columns.Item(0)
			End If
		Catch ex As Exception
			ShowError( ex , "Get_Table_KeyName" )
		End Try

		Return myPK
	End Function

	''' <summary>
	''' Returns the VB source of an MDI parent form named MDIForm with a File menu and a Help menu.
	''' Five caller fragments are pasted verbatim: strMDI_WithEvents_Def among the field
	''' declarations, strMDI_Instantatiate_Def among the constructions, strMDI_Menu_Items into the
	''' File menu array, strMDI_ItemsTop among the property settings inside InitializeComponent, and
	''' strMDI_ItemsBot at class level after the region. The fixed field names must match those
	''' listed by Get_Win_MDI_Code_RESX.
	''' </summary>
	Public Function Get_Win_MDI_VB_Code(ByVal strProj As String, ByVal strMDI_ItemsTop As String, ByVal strMDI_ItemsBot As String, ByVal strMDI_WithEvents_Def As String, ByVal strMDI_Instantatiate_Def As String, ByVal strMDI_Menu_Items As String) As String
		Dim strOutput As String = "Public Class MDIForm"
		strOutput &= vbNewLine & "    Inherits System.Windows.Forms.Form"
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "#Region "" CodeGen.NET RAD Tool generated code """
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "    Public Sub New()"
		strOutput &= vbNewLine & "        MyBase.New()"
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "        'This call is required by the Windows Form Designer."
		strOutput &= vbNewLine & "        InitializeComponent()"
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "        'Add any initialization after the InitializeComponent() call"
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "    End Sub"
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "    'Form overrides dispose to clean up the component list."
		strOutput &= vbNewLine & "    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)"
		strOutput &= vbNewLine & "        If disposing Then"
		strOutput &= vbNewLine & "            If Not (components Is Nothing) Then"
		strOutput &= vbNewLine & "                components.Dispose()"
		strOutput &= vbNewLine & "            End If"
		strOutput &= vbNewLine & "        End If"
		strOutput &= vbNewLine & "        MyBase.Dispose(disposing)"
		strOutput &= vbNewLine & "    End Sub"
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "    'Required by the Windows Form Designer"
		strOutput &= vbNewLine & "    Private components As System.ComponentModel.IContainer"
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "    'NOTE: The following procedure is required by the Windows Form Designer"
		strOutput &= vbNewLine & "    'It can be modified using the Windows Form Designer.  "
		strOutput &= vbNewLine & "    'Do not modify it using the code editor."
		' These fixed fields are also listed by name in the RESX output, so renaming one here
		' needs the same change there.
		strOutput &= vbNewLine & "    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu"
		strOutput &= vbNewLine & "    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem"
		strOutput &= vbNewLine & "    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem"
		strOutput &= vbNewLine & "    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem"
		strOutput &= vbNewLine & "    Friend WithEvents cmdIndex As System.Windows.Forms.MenuItem"
		strOutput &= vbNewLine & "    Friend WithEvents cmdExit As System.Windows.Forms.MenuItem"
		' Lands between fixed field lines inside the class, so the fragment must consist of
		' complete declaration lines.
		strOutput &= vbNewLine & strMDI_WithEvents_Def
		strOutput &= vbNewLine & "    Friend WithEvents cmdSearch As System.Windows.Forms.MenuItem"
		' DebuggerStepThrough keeps the debugger from stepping into the generated
		' InitializeComponent.
		strOutput &= vbNewLine & "    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()"
		strOutput &= vbNewLine & "        Me.MainMenu1 = New System.Windows.Forms.MainMenu()"
		strOutput &= vbNewLine & "        Me.MenuItem1 = New System.Windows.Forms.MenuItem()"
		strOutput &= vbNewLine & "        Me.MenuItem2 = New System.Windows.Forms.MenuItem()"
		strOutput &= vbNewLine & "        Me.cmdIndex = New System.Windows.Forms.MenuItem()"
		strOutput &= vbNewLine & "        Me.cmdExit = New System.Windows.Forms.MenuItem()"
		' The fragment must construct every field declared by strMDI_WithEvents_Def, because the
		' AddRange and property lines below use those fields after this point.
		strOutput &= vbNewLine & strMDI_Instantatiate_Def
		strOutput &= vbNewLine & "        Me.MenuItem7 = New System.Windows.Forms.MenuItem()"
		strOutput &= vbNewLine & "        Me.cmdSearch = New System.Windows.Forms.MenuItem()"
		strOutput &= vbNewLine & "        '"
		strOutput &= vbNewLine & "        'MainMenu1"
		strOutput &= vbNewLine & "        '"
		' Only File and Help are top-level menus; caller items reach the menu only through the
		' File menu array below.
		strOutput &= vbNewLine & "        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2})"
		strOutput &= vbNewLine & "        '"
		strOutput &= vbNewLine & "        'MenuItem1"
		strOutput &= vbNewLine & "        '"
		strOutput &= vbNewLine & "        Me.MenuItem1.Index = 0"
		' strMDI_Menu_Items sits directly before MenuItem7, so a non-empty fragment must end with
		' a comma: "Me.mnuCustomers," gives {Me.mnuCustomers, Me.MenuItem7, Me.cmdExit}. An empty
		' fragment leaves just the separator and Exit.
		strOutput &= vbNewLine & "        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {" & strMDI_Menu_Items & " Me.MenuItem7, Me.cmdExit})"
		strOutput &= vbNewLine & "        Me.MenuItem1.Text = ""File"""
		strOutput &= vbNewLine & "        '"
		strOutput &= vbNewLine & "        'MenuItem2"
		strOutput &= vbNewLine & "        '"
		strOutput &= vbNewLine & "        Me.MenuItem2.Index = 1"
		strOutput &= vbNewLine & "        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmdIndex, Me.cmdSearch})"
		strOutput &= vbNewLine & "        Me.MenuItem2.Text = ""Help"""
		strOutput &= vbNewLine & "        '"
		strOutput &= vbNewLine & "        'cmdIndex"
		strOutput &= vbNewLine & "        '"
		strOutput &= vbNewLine & "        Me.cmdIndex.Index = 0"
		strOutput &= vbNewLine & "        Me.cmdIndex.Text = ""Index"""
		strOutput &= vbNewLine & "        '"
		strOutput &= vbNewLine & "        'cmdExit"
		strOutput &= vbNewLine & "        '"
		' The Index values for cmdExit (2) and MenuItem7 (1) are fixed and do not change with the
		' number of items the caller adds to the File menu.
		strOutput &= vbNewLine & "        Me.cmdExit.Index = 2"
		strOutput &= vbNewLine & "        Me.cmdExit.Text = ""E&xit"""
		strOutput &= vbNewLine & ""
		' Lands inside InitializeComponent after the fixed item setup, so the fragment must
		' contain statements, indented as the caller wants.
		strOutput &= vbNewLine & strMDI_ItemsTop
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "        '"
		strOutput &= vbNewLine & "        'MenuItem7"
		strOutput &= vbNewLine & "        '"
		strOutput &= vbNewLine & "        Me.MenuItem7.Index = 1"
		strOutput &= vbNewLine & "        Me.MenuItem7.Text = ""-"""
		strOutput &= vbNewLine & "        '"
		strOutput &= vbNewLine & "        'cmdSearch"
		strOutput &= vbNewLine & "        '"
		strOutput &= vbNewLine & "        Me.cmdSearch.Index = 1"
		strOutput &= vbNewLine & "        Me.cmdSearch.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftF2"
		strOutput &= vbNewLine & "        Me.cmdSearch.Text = ""Search"""
		strOutput &= vbNewLine & "        '"
		strOutput &= vbNewLine & "        'Form1"
		strOutput &= vbNewLine & "        '"
		strOutput &= vbNewLine & "        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)"
		strOutput &= vbNewLine & "        Me.ClientSize = New System.Drawing.Size(648, 385)"
		' IsMdiContainer makes this form the parent for child forms, and WindowState opens it
		' maximized.
		strOutput &= vbNewLine & "        Me.IsMdiContainer = True"
		strOutput &= vbNewLine & "        Me.Menu = Me.MainMenu1"
		strOutput &= vbNewLine & "        Me.Name = ""MDIForm"""
		' strProj is written verbatim inside a VB string literal, so it must not contain a double
		' quote.
		strOutput &= vbNewLine & "        Me.Text = """ & strProj & """"
		strOutput &= vbNewLine & "        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized"
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "    End Sub"
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "#End Region"
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & ""
		' Lands at class level outside InitializeComponent, the place for members such as menu
		' click handlers.
		strOutput &= vbNewLine & strMDI_ItemsBot
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "Private Sub MDIForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load"
		strOutput &= vbNewLine & "End Sub"
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click"
		' The generated Exit handler asks a Yes/No question and calls Application.Exit only on
		' Yes.
		strOutput &= vbNewLine & "        If MsgBox(""Quit application ["" & Application.ProductName & ""], are you sure?"", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then"
		strOutput &= vbNewLine & "            Application.Exit()"
		strOutput &= vbNewLine & "        End If"
		strOutput &= vbNewLine & "    End Sub"
		strOutput &= vbNewLine & "End Class"
		strOutput &= vbNewLine & ""

		Return strOutput
	End Function

	''' <summary>
	''' Returns the RESX resource XML that goes with the MDIForm source. It holds a Modifiers entry
	''' for each fixed menu field. strMDI_Resx_Items is pasted between the cmdExit and MenuItem7
	''' entries, so it must consist of elements valid directly inside root.
	''' </summary>
	Public Function Get_Win_MDI_Code_RESX(ByVal strProj As String, ByVal strMDI_Resx_Items As String) As String
		Dim strOutput As String = "<?xml version=""1.0"" encoding=""utf-8""?>"
		strOutput &= vbNewLine & "<root>"
		strOutput &= vbNewLine & "  <!-- "
		strOutput &= vbNewLine & "            Microsoft ResX Schema "
		strOutput &= vbNewLine & "        "
		strOutput &= vbNewLine & "            Version 1.3"
		strOutput &= vbNewLine & "                "
		strOutput &= vbNewLine & "            The primary goals of this format is to allow a simple XML format "
		strOutput &= vbNewLine & "            that is mostly human readable. The generation and parsing of the "
		strOutput &= vbNewLine & "            various data types are done through the TypeConverter classes "
		strOutput &= vbNewLine & "            associated with the data types."
		strOutput &= vbNewLine & "        "
		strOutput &= vbNewLine & "            Example:"
		strOutput &= vbNewLine & "        "
		strOutput &= vbNewLine & "                ... ado.net/XML headers & schema ..."
		strOutput &= vbNewLine & "                <resheader name=""resmimetype"">text/microsoft-resx</resheader>"
		strOutput &= vbNewLine & "                <resheader name=""version"">1.3</resheader>"
		strOutput &= vbNewLine & "                <resheader name=""reader"">System.Resources.ResXResourceReader, System.Windows.Forms, ...</resheader>"
		strOutput &= vbNewLine & "                <resheader name=""writer"">System.Resources.ResXResourceWriter, System.Windows.Forms, ...</resheader>"
		strOutput &= vbNewLine & "                <data name=""Name1"">this is my long string</data>"
		strOutput &= vbNewLine & "                <data name=""Color1"" type=""System.Drawing.Color, System.Drawing"">Blue</data>"
		strOutput &= vbNewLine & "                <data name=""Bitmap1"" mimetype=""application/x-microsoft.net.object.binary.base64"">"
		strOutput &= vbNewLine & "                    [base64 mime encoded serialized .NET Framework object]"
		strOutput &= vbNewLine & "                </data>"
		strOutput &= vbNewLine & "                <data name=""Icon1"" type=""System.Drawing.Icon, System.Drawing"" mimetype=""application/x-microsoft.net.object.bytearray.base64"">"
		strOutput &= vbNewLine & "                    [base64 mime encoded string representing a byte array form of the .NET Framework object]"
		strOutput &= vbNewLine & "                </data>"
		strOutput &= vbNewLine & "        "
		strOutput &= vbNewLine & "            There are any number of ""resheader"" rows that contain simple "
		strOutput &= vbNewLine & "            name/value pairs."
		strOutput &= vbNewLine & "            "
		strOutput &= vbNewLine & "            Each data row contains a name, and value. The row also contains a "
		strOutput &= vbNewLine & "            type or mimetype. Type corresponds to a .NET class that support "
		strOutput &= vbNewLine & "            text/value conversion through the TypeConverter architecture. "
		strOutput &= vbNewLine & "            Classes that don't support this are serialized and stored with the "
		strOutput &= vbNewLine & "            mimetype set."
		strOutput &= vbNewLine & "                     "
		strOutput &= vbNewLine & "            The mimetype is used for serialized objects, and tells the "
		strOutput &= vbNewLine & "            ResXResourceReader how to depersist the object. This is currently not "
		strOutput &= vbNewLine & "            extensible. For a given mimetype the value must be set accordingly:"
		strOutput &= vbNewLine & "        "
		strOutput &= vbNewLine & "            Note - application/x-microsoft.net.object.binary.base64 is the format "
		strOutput &= vbNewLine & "                   that the ResXResourceWriter will generate, however the reader can "
		strOutput &= vbNewLine & "                   read any of the formats listed below."
		strOutput &= vbNewLine & "        "
		strOutput &= vbNewLine & "            mimetype: application/x-microsoft.net.object.binary.base64"
		strOutput &= vbNewLine & "            value   : The object must be serialized with "
		strOutput &= vbNewLine & "                    : System.Serialization.Formatters.Binary.BinaryFormatter"
		strOutput &= vbNewLine & "                    : and then encoded with base64 encoding."
		strOutput &= vbNewLine & "        "
		strOutput &= vbNewLine & "            mimetype: application/x-microsoft.net.object.soap.base64"
		strOutput &= vbNewLine & "            value   : The object must be serialized with "
		strOutput &= vbNewLine & "                    : System.Runtime.Serialization.Formatters.Soap.SoapFormatter"
		strOutput &= vbNewLine & "                    : and then encoded with base64 encoding."
		strOutput &= vbNewLine & "            mimetype: application/x-microsoft.net.object.bytearray.base64"
		strOutput &= vbNewLine & "            value   : The object must be serialized into a byte array "
		strOutput &= vbNewLine & "                    : using a System.ComponentModel.TypeConverter"
		strOutput &= vbNewLine & "                    : and then encoded with base64 encoding."
		strOutput &= vbNewLine & "        -->"
		' The inline schema lets the resource file be read as a DataSet made of data and resheader
		' rows.
		strOutput &= vbNewLine & "  <xsd:schema id=""root"" xmlns="""" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:msdata=""urn:schemas-microsoft-com:xml-msdata"">"
		strOutput &= vbNewLine & "    <xsd:element name=""root"" msdata:IsDataSet=""true"">"
		strOutput &= vbNewLine & "      <xsd:complexType>"
		strOutput &= vbNewLine & "        <xsd:choice maxOccurs=""unbounded"">"
		strOutput &= vbNewLine & "          <xsd:element name=""data"">"
		strOutput &= vbNewLine & "            <xsd:complexType>"
		strOutput &= vbNewLine & "              <xsd:sequence>"
		strOutput &= vbNewLine & "                <xsd:element name=""value"" type=""xsd:string"" minOccurs=""0"" msdata:Ordinal=""1"" />"
		strOutput &= vbNewLine & "                <xsd:element name=""comment"" type=""xsd:string"" minOccurs=""0"" msdata:Ordinal=""2"" />"
		strOutput &= vbNewLine & "              </xsd:sequence>"
		strOutput &= vbNewLine & "              <xsd:attribute name=""name"" type=""xsd:string"" msdata:Ordinal=""1"" />"
		strOutput &= vbNewLine & "              <xsd:attribute name=""type"" type=""xsd:string"" msdata:Ordinal=""3"" />"
		strOutput &= vbNewLine & "              <xsd:attribute name=""mimetype"" type=""xsd:string"" msdata:Ordinal=""4"" />"
		strOutput &= vbNewLine & "            </xsd:complexType>"
		strOutput &= vbNewLine & "          </xsd:element>"
		strOutput &= vbNewLine & "          <xsd:element name=""resheader"">"
		strOutput &= vbNewLine & "            <xsd:complexType>"
		strOutput &= vbNewLine & "              <xsd:sequence>"
		strOutput &= vbNewLine & "                <xsd:element name=""value"" type=""xsd:string"" minOccurs=""0"" msdata:Ordinal=""1"" />"
		strOutput &= vbNewLine & "              </xsd:sequence>"
		strOutput &= vbNewLine & "              <xsd:attribute name=""name"" type=""xsd:string"" use=""required"" />"
		strOutput &= vbNewLine & "            </xsd:complexType>"
		strOutput &= vbNewLine & "          </xsd:element>"
		strOutput &= vbNewLine & "        </xsd:choice>"
		strOutput &= vbNewLine & "      </xsd:complexType>"
		strOutput &= vbNewLine & "    </xsd:element>"
		strOutput &= vbNewLine & "  </xsd:schema>"
		strOutput &= vbNewLine & "  <resheader name=""resmimetype"">"
		strOutput &= vbNewLine & "    <value>text/microsoft-resx</value>"
		strOutput &= vbNewLine & "  </resheader>"
		strOutput &= vbNewLine & "  <resheader name=""version"">"
		strOutput &= vbNewLine & "    <value>1.3</value>"
		strOutput &= vbNewLine & "  </resheader>"
		strOutput &= vbNewLine & "  <resheader name=""reader"">"
		strOutput &= vbNewLine & "    <value>System.Resources.ResXResourceReader, System.Windows.Forms, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089</value>"
		strOutput &= vbNewLine & "  </resheader>"
		strOutput &= vbNewLine & "  <resheader name=""writer"">"
		strOutput &= vbNewLine & "    <value>System.Resources.ResXResourceWriter, System.Windows.Forms, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089</value>"
		strOutput &= vbNewLine & "  </resheader>"
		strOutput &= vbNewLine & "  <data name=""MainMenu1.Location"" type=""System.Drawing.Point, System.Drawing, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"">"
		strOutput &= vbNewLine & "    <value>17, 17</value>"
		strOutput &= vbNewLine & "  </data>"
		' The Modifiers value Assembly corresponds to the Friend declarations in the generated
		' form code.
		strOutput &= vbNewLine & "  <data name=""MainMenu1.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
		strOutput &= vbNewLine & "    <value>Assembly</value>"
		strOutput &= vbNewLine & "  </data>"
		strOutput &= vbNewLine & "  <data name=""MenuItem1.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
		strOutput &= vbNewLine & "    <value>Assembly</value>"
		strOutput &= vbNewLine & "  </data>"
		strOutput &= vbNewLine & "  <data name=""MenuItem2.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
		strOutput &= vbNewLine & "    <value>Assembly</value>"
		strOutput &= vbNewLine & "  </data>"
		strOutput &= vbNewLine & "  <data name=""cmdIndex.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
		strOutput &= vbNewLine & "    <value>Assembly</value>"
		strOutput &= vbNewLine & "  </data>"
		strOutput &= vbNewLine & "  <data name=""cmdExit.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
		strOutput &= vbNewLine & "    <value>Assembly</value>"
		strOutput &= vbNewLine & "  </data>"
		strOutput &= vbNewLine & strMDI_Resx_Items
		strOutput &= vbNewLine & ""
		strOutput &= vbNewLine & "  <data name=""MenuItem7.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
		strOutput &= vbNewLine & "    <value>Assembly</value>"
		strOutput &= vbNewLine & "  </data>"
		strOutput &= vbNewLine & "  <data name=""cmdSearch.Modifiers"" type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
		strOutput &= vbNewLine & "    <value>Assembly</value>"
		strOutput &= vbNewLine & "  </data>"
		strOutput &= vbNewLine & "  <data name=""$this.TrayHeight"" type=""System.Int32, mscorlib, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
		strOutput &= vbNewLine & "    <value>25</value>"
		strOutput &= vbNewLine & "  </data>"
		' $this.Name must stay equal to the form name set in Get_Win_MDI_VB_Code.
		strOutput &= vbNewLine & "  <data name=""$this.Name"">"
		strOutput &= vbNewLine & "    <value>MDIForm</value>"
		strOutput &= vbNewLine & "  </data>"
		strOutput &= vbNewLine & "</root>"

		Return strOutput
	End Function

	''' <summary>
	''' Returns the table's column names in square brackets separated by commas, leaving out the
	''' column whose name matches colPrimaryKey. Columns ID, Name, Price with key ID give
	''' "[Name],[Price]".
	''' </summary>
	Public Function Get_SQL_ListView_Fields_Exclude_Starting_w_PK(ByVal myTable As System.Data.DataTable, ByVal colPrimaryKey As System.Data.DataColumn) As String
		Dim strOutput As String
		Dim myColumn As System.Data.DataColumn

		Try
			' Each kept column adds "[name],", so whenever any column is kept the string ends in
			' one extra comma.
			For Each myColumn In myTable.Columns
				' Under Option Compare Text this test ignores case, so a key named "id" also drops
				' a column "ID". A Nothing colPrimaryKey throws here, and the Catch passes it to
				' ShowError.
				If myColumn.ColumnName <> colPrimaryKey.ColumnName Then
					strOutput &= "[" & myColumn.ColumnName & "],"
				End If
			Next myColumn
			' Trims only the final separator. When every column was excluded, strOutput is still
			' Nothing, Right returns an empty string, no trim happens and Nothing is returned.
			If Right(strOutput, 1) = "," Then
				strOutput = Left(strOutput, Len(strOutput) - 1)
			End If
		Catch ex As Exception
			ShowError( ex , "Get_SQL_ListView_Fields_Exclude_Starting_w_PK" )
		End Try

		Return strOutput
	End Function

#End Region

End Class
