Imports System.IO
Imports System.Text.RegularExpressions
Imports CodeGen.Net

''' <summary>The wizard's jobs, through frmCodeGen and CodeGen, on the sample beside the program.</summary>
Public Class WizardTests
    Implements IDisposable

    ''' <summary>
    ''' The folder where the wizard looks for the sample; the constructor copies a fresh sample into
    ''' it.
    ''' </summary>
    Private ReadOnly programFolder As String = Path.GetDirectoryName(Application.ExecutablePath)
    ''' <summary>
    ''' A new output folder for each test instance, created in the constructor and deleted in
    ''' Dispose.
    ''' </summary>
    Private ReadOnly output As String = Path.Combine(Path.GetTempPath(), "codegen-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Set by Start or directly by a test; Tables and the step helpers read it.
    ''' </summary>
    Private wizard As frmCodeGen

    ''' <summary>The name the wizard keeps its settings under: under Mono, Application.ProductName is the calling assembly's name.</summary>
    Private ReadOnly programName As String = GetType(frmCodeGen).Assembly.GetName().Name
    ''' <summary>
    ''' The registry path where VB's SaveSetting keeps this program's sections under
    ''' HKEY_CURRENT_USER.
    ''' </summary>
    Private ReadOnly programKey As String = "Software\VB and VBA Program Settings\" & programName
    ''' <summary>
    ''' Evaluated when the instance is built, before the test writes any setting, so Dispose knows
    ''' whether the key existed.
    ''' </summary>
    Private ReadOnly programHadSettings As Boolean = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(programKey) IsNot Nothing
    Private ReadOnly usersSettings As String(,)

    Public Sub New()
        FreshSampleBesideProgram()
        Directory.CreateDirectory(output)
        ' The snapshot is Nothing when the section does not exist; otherwise each row holds a name
        ' and a value.
        usersSettings = GetAllSettings(programName, "settings")
    End Sub

    ''' <summary>Puts back the user's wizard settings as they were before the test, and removes the test's folder.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The test's section is cleared first, so keys written only by the test do not survive the
        ' restore.
        If GetAllSettings(programName, "settings") IsNot Nothing Then DeleteSetting(programName, "settings")
        ' With no snapshot the upper bound is -1 and the loop does not run.
        For i As Integer = 0 To If(usersSettings Is Nothing, -1, usersSettings.GetUpperBound(0))
            SaveSetting(programName, "settings", usersSettings(i, 0), usersSettings(i, 1))
        Next
        ' Passing False makes DeleteSubKeyTree do nothing when the key is already gone.
        If Not programHadSettings Then Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(programKey, False)
        Directory.Delete(output, True)
    End Sub

    Private Function Start(ByVal dbType As Integer) As frmCodeGen
        wizard = New frmCodeGen()
        wizard.Show()
        ' Index 0 selects Microsoft Access and index 1 MS SQL Server, matching dbtype "1" in the
        ' restore test.
        wizard.cboDBType.SelectedIndex = dbType
        ' Integrated authentication is turned off so that the login and password fields are used.
        wizard.chkIntegratedA.Checked = False
        Return wizard
    End Function

    Private Function Tables() As String()
        Return wizard.cboTables.Items.Cast(Of Object)().Select(Function(t) CStr(t)).ToArray()
    End Function

    Private ReadOnly sampleTables As String() = {"Categories", "Customers", "Employees", "Order Details", "Orders", "Products", "Shippers", "Suppliers"}

    ''' <summary>Raises a control's event as a user's click or focus change would.</summary>
    Private Sub Raise(ByVal control As Control, ByVal onEvent As String)
        ' The On* methods of Control are protected, so reflection calls them by name, such as
        ' OnLeave or OnClick.
        GetType(Control).GetMethod(onEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    Private Function Click(ByVal button As Button, Optional ByVal answer As DialogResult = DialogResult.OK) As List(Of String)
        ' Returns the texts of the message boxes that the click showed, in order.
        Return Answering(answer, Sub() button.PerformClick())
    End Function

    ''' <summary>From a connected wizard: all tables, the given target and all components, to step 5.</summary>
    Private Sub ChooseAllUpToOutput(ByVal web As Boolean)
        ' Steps: Next leaves the tables (1), then the options (2), then the project name (3), then
        ' the output folder (4), ending on step 5.
        wizard.cmdSelectAllTables.PerformClick()
        Assert.Empty(Click(wizard.cmdNext))
        ' Both target buttons are set explicitly, so the earlier state of the form does not decide
        ' the target.
        wizard.cmdCodeTarget.Checked = Not web
        wizard.cmdCodeTargetASP.Checked = web
        wizard.chkmaster.Checked = True
        wizard.chkDetail.Checked = True
        wizard.chkBL.Checked = True
        wizard.chkDAL.Checked = True
        wizard.optCommonBas.Checked = True
        Assert.Empty(Click(wizard.cmdNext))
        ' The project name step keeps the name the wizard proposed.
        Assert.Empty(Click(wizard.cmdNext))
        wizard.txtPath.Text = output
        Assert.Empty(Click(wizard.cmdNext))
        Assert.Equal(5, wizard.iIndex)
    End Sub

    ''' <summary>From step 0 with SQL Server chosen: the sample catalog on the localhost stand-in, to step 1.</summary>
    Private Sub ConnectToSqlSample()
        ' With "localhost", the wizard reaches the localhost folder beside the tests, which holds
        ' Northwind.mdf.
        wizard.txtServerName.Text = "localhost"
        wizard.txtUID.Text = "sa"
        wizard.txtPassword.Text = "secret"
        ' The messages are not checked here; the tests that call this helper check what follows.
        Click(wizard.cmdConnect)
        wizard.cboCatalog.SelectedItem = "Northwind"
        Click(wizard.cmdNext)
    End Sub

    <Fact>
    Public Sub StartRestoresTheLastRunsSettings()
        wizard = New frmCodeGen()
        ' The settings are written before Show because the form restores them while loading.
        SaveSetting(wizard.ProductName, "settings", "output_path", output)
        SaveSetting(wizard.ProductName, "settings", "dbtype", "1")
        SaveSetting(wizard.ProductName, "settings", "server_name", "localhost")
        SaveSetting(wizard.ProductName, "settings", "uid", "sa")
        SaveSetting(wizard.ProductName, "settings", "db_filename", "/data/northwind.mdb")
        ' "ais" restores the integrated authentication box, as checked below.
        SaveSetting(wizard.ProductName, "settings", "ais", "True")
        wizard.Show()
        Assert.Equal("MS SQL Server", wizard.cboDBType.Text)
        Assert.Equal({output, "localhost", "sa", "/data/northwind.mdb"}, {wizard.txtPath.Text, wizard.txtServerName.Text, wizard.txtUID.Text, wizard.txtDBFilename.Text})
        Assert.True(wizard.chkIntegratedA.Checked)
        ' The SQL group is shown because the restored type is SQL Server.
        Assert.True(wizard.grpSQL.Visible)
    End Sub

    <Fact>
    Public Sub LoadSampleConnectsAndListsTables()
        Start(0)
        ' Loading the sample shows exactly one message.
        Assert.Single(Click(wizard.cmdLoadSample))
        Assert.Equal(Path.Combine(programFolder, "northwind.mdb"), wizard.txtDBFilename.Text)
        Assert.Equal(sampleTables, Tables())
        Assert.Equal(1, wizard.iIndex)
        Assert.True(wizard.grpStep2.Visible)
        ' The project name comes from the file name, with the dot turned into an underscore.
        Assert.Equal("northwind_mdb", wizard.txtProj.Text)
    End Sub

    <Fact>
    Public Sub BrowseOpensInProgramFolderAndConnects()
        Start(0)
        Dim initial As String = Nothing
        Answering(DialogResult.OK, Sub() wizard.cmdBrowserDB.PerformClick(),
                  Sub(dialog)
                      ' The directory is read while the dialog is open, and FileName is set before
                      ' the OK answer so that the dialog returns that file.
                      initial = wizard.OpenFileDialog1.InitialDirectory
                      wizard.OpenFileDialog1.FileName = Path.Combine(programFolder, "northwind.mdb")
                  End Sub)
        Assert.Equal(programFolder, initial)
        Assert.Equal(sampleTables, Tables())
        Assert.Equal(1, wizard.iIndex)
    End Sub

    <Fact>
    Public Sub TypedAccessFileConnectsOrGivesTheCodesMessage()
        Start(0)
        ' Three failing inputs, each with the last message it must give. The third is a real copy
        ' of the sample, rejected by its name alone.
        For Each bad In {({"", "The MS Access Database filename is required!"}),
                         ({Path.Combine(programFolder, "missing.mdb"), "The MS Access Database does not exist!"}),
                         ({Path.Combine(output, "sales.mdb"), "This demo system is limited to the 'pubs' and 'northwind' database(s)."})}
            ' The copy is refreshed on every pass; only the third case uses it.
            File.Copy(Path.Combine(programFolder, "northwind.mdb"), Path.Combine(output, "sales.mdb"), True)
            wizard.txtDBFilename.Text = bad(0)
            ' Last() is used because other messages may come before the one the code gives.
            Assert.Equal(bad(1), Click(wizard.cmdConnectA).Last())
            Assert.Equal(0, wizard.iIndex)
            Assert.Empty(Tables())
        Next
        wizard.txtDBFilename.Text = Path.Combine(programFolder, "northwind.mdb")
        Assert.Empty(Click(wizard.cmdConnectA))
        Assert.Equal(sampleTables, Tables())
    End Sub

    <Fact>
    Public Sub SqlServerListsCatalogsThenTables()
        ' The extra file makes "sales" a catalog on the output folder's server.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "localhost", "Northwind.mdf"), Path.Combine(output, "sales.mdf"))
        Start(1)
        wizard.txtServerName.Text = ""
        wizard.txtUID.Text = "sa"
        ' An empty server name may produce more than one message; only the last one is checked.
        Assert.Equal("The SQL Server name or address is required!", Click(wizard.cmdConnect).Last())
        wizard.txtServerName.Text = output
        wizard.txtUID.Text = ""
        ' A missing login gives exactly one message.
        Assert.Equal({"A SQL Server Login ID address is required!"}, Click(wizard.cmdConnect))
        wizard.txtUID.Text = "sa"
        wizard.txtPassword.Text = "secret"
        Assert.Empty(Click(wizard.cmdConnect))
        ' The output folder holds only sales.mdf, so "sales" is the only catalog listed.
        Assert.Equal({"sales"}, wizard.cboCatalog.Items.Cast(Of Object)().Select(Function(c) CStr(c)))
        wizard.cboCatalog.SelectedIndex = 0
        ' The connection works, but the catalog's name is refused and no tables are listed.
        Assert.Equal({"This demo system is limited to the 'pubs' and 'northwind' database(s)."}, Click(wizard.cmdNext))
        Assert.Empty(Tables())

        wizard.txtServerName.Text = "localhost"
        Assert.Empty(Click(wizard.cmdConnect))
        wizard.cboCatalog.SelectedItem = "Northwind"
        Assert.Empty(Click(wizard.cmdNext))
        Assert.Equal(sampleTables, Tables())
        ' A project name taken from a catalog keeps its case, unlike the file-based
        ' "northwind_mdb".
        Assert.Equal("Northwind", wizard.txtProj.Text)
    End Sub

    <Fact>
    Public Sub TablesSelectAllUnselectAllAndNoneSelected()
        Start(0)
        Click(wizard.cmdLoadSample)
        wizard.cmdSelectAllTables.PerformClick()
        ' All eight sample tables are checked.
        Assert.Equal(8, wizard.cboTables.CheckedItems.Count)
        wizard.cmdDeSelectAllTables.PerformClick()
        Assert.Equal(0, wizard.cboTables.CheckedItems.Count)
        Assert.Equal({"No tables were selected!"}, Click(wizard.cmdNext))
        ' With no table checked, Next shows the message and the wizard stays on step 1.
        Assert.Equal(1, wizard.iIndex)
    End Sub

    <Fact>
    Public Sub OptionsNeedTargetComponentsAndFullProject()
        Start(0)
        Click(wizard.cmdLoadSample)
        ' Index 4 in the alphabetical list is Orders.
        wizard.cboTables.SetItemChecked(4, True)
        Click(wizard.cmdNext)
        ' This second Next, on step 2, fails because no target is chosen yet.
        Assert.Equal({"No code target was specified!"}, Click(wizard.cmdNext))
        wizard.cmdCodeTarget.Checked = True
        For Each component As CheckBox In {wizard.chkmaster, wizard.chkDetail, wizard.chkBL, wizard.chkDAL}
            component.Checked = False
        Next
        Assert.Equal({"No code components were selected!"}, Click(wizard.cmdNext))
        wizard.chkBL.Checked = True
        ' The full-project option can be turned off, and Next still succeeds.
        wizard.optFull.Checked = False
        Assert.Empty(Click(wizard.cmdNext))
        Assert.Equal(3, wizard.iIndex)
        wizard.cmdBack.PerformClick()
        wizard.optFull.Checked = True
        ' Choosing ASP.NET disables the full-project option and enables the ASP.NET group, as
        ' asserted next.
        wizard.cmdCodeTargetASP.Checked = True
        Assert.False(wizard.optFull.Enabled)
        Assert.True(wizard.grpASPNET.Enabled)
        Assert.Empty(Click(wizard.cmdNext))
        Assert.Equal(3, wizard.iIndex)
        ' The Access path becomes a directory placeholder, and user id and password stay empty
        ' because no Access password was typed.
        Assert.Equal("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=[#ACCESS_DB_DIR#]northwind.mdb;user id=;password=;", wizard.txtConnectionString.Text)
    End Sub

    <Fact>
    Public Sub ProjectNameAndOutputFolder()
        Start(0)
        Click(wizard.cmdLoadSample)
        wizard.cmdSelectAllTables.PerformClick()
        Click(wizard.cmdNext)
        wizard.cmdCodeTarget.Checked = True
        wizard.chkBL.Checked = True
        Click(wizard.cmdNext)
        wizard.txtProj.Focus()
        wizard.txtProj.Text = ""
        Assert.Equal({"The project name was not specified!"}, Click(wizard.cmdNext))
        wizard.txtProj.Text = "My Shop.v2,a/b"
        ' Raising OnLeave directly does the cleanup a focus change would trigger.
        Raise(wizard.txtProj, "OnLeave")
        ' Spaces, dots, commas and slashes each become an underscore.
        Assert.Equal("My_Shop_v2_a_b", wizard.txtProj.Text)
        Assert.Empty(Click(wizard.cmdNext))
        Assert.True(wizard.cmdBrowse.Visible)
        ' The dialog is answered Cancel, yet txtPath still takes the SelectedPath the handler set.
        Answering(DialogResult.Cancel, Sub() wizard.cmdBrowse.PerformClick(), Sub(dialog) wizard.FolderBrowserDialog1.SelectedPath = output)
        Assert.Equal(output, wizard.txtPath.Text)
        wizard.txtPath.Text = ""
        Assert.Equal({"The path was not specified or does not exist!"}, Click(wizard.cmdNext))
        ' Finish checks the path as Next does.
        Assert.Equal({"The path was not specified or does not exist!"}, Click(wizard.cmdFinish))
        wizard.txtPath.Text = Path.Combine(output, "missing")
        ' A path that is given but missing gets a different message from an empty one.
        Assert.Equal({"The specified path does not exist!"}, Click(wizard.cmdFinish))
    End Sub

    <Fact>
    Public Sub GenerateWindowsFormsProjectFromAccess()
        Start(0)
        ' The Access password is typed here but must not be saved, as the pwda check below shows.
        wizard.txtAPassword.Text = "secret"
        Click(wizard.cmdLoadSample)
        ChooseAllUpToOutput(web:=False)
        ' said(0) is the confirmation answered Yes, and said(1) is the success message.
        Dim said As List(Of String) = Click(wizard.cmdFinish, DialogResult.Yes)
        Assert.StartsWith("Code will be generated in the folder", said(0))
        Assert.StartsWith("Code generation was successful! Please compile the project", said(1))
        ' Four common files, five per table for eight tables, and three project files make the 47
        ' files in the status text.
        Dim expected As New List(Of String) From {"AssemblyInfo.vb", "basCommonFunctions.vb", "DataLib.vb", "app.config"}
        For Each table As String In sampleTables
            Dim t As String = table.Replace(" ", "_")
            expected.AddRange({"cls" & t & ".vb", t & "List.resx", t & "List.vb", t & ".resx", t & ".vb"})
        Next
        expected.AddRange({"MDIForm.vb", "MDIForm.resx", "northwind_mdb.vbproj"})
        ' Backslashes are turned into slashes so that GetFileName finds the name on any platform.
        Assert.Equal(expected, wizard.lstResults.Items.Cast(Of Object)().Select(Function(f) Path.GetFileName(CStr(f).Replace("\", "/"))))
        Assert.Equal("Code generation complete for Project [northwind_mdb] created 47 files/objects!", wizard.txtStatus.Text)
        Dim orders As String = File.ReadAllText(Path.Combine(output, "clsOrders.vb"))
        Assert.Contains("ShipCountry", orders)
        Assert.Contains("OrderID", orders)
        Assert.Contains("CustomerID", File.ReadAllText(Path.Combine(output, "CustomersList.vb")))
        Assert.Equal(output, GetSetting(wizard.ProductName, "settings", "output_path", ""))
        Assert.Equal(Path.Combine(programFolder, "northwind.mdb"), GetSetting(wizard.ProductName, "settings", "db_filename", ""))
        ' The default "not saved" is not returned, so pwda exists and holds an empty value: no
        ' password is stored.
        Assert.Equal("", GetSetting(wizard.ProductName, "settings", "pwda", "not saved"))
    End Sub

    <Fact>
    Public Sub GeneratedInsertsDeletesAndEntitiesFitTheTables()
        Start(0)
        Click(wizard.cmdLoadSample)
        ChooseAllUpToOutput(web:=False)
        Click(wizard.cmdFinish, DialogResult.Yes)
        For Each table As String In sampleTables
            Dim cls As String = File.ReadAllText(Path.Combine(output, "cls" & table.Replace(" ", "_") & ".vb"))
            ' A non-greedy match takes the body of the generated InsertRecord up to its first End
            ' Sub.
            Dim insert As String = Regex.Match(cls, "Sub InsertRecord\(\)(.*?)End Sub", RegexOptions.Singleline).Groups(1).Value
            ' Splitting at the line that starts the SELECT separates the lines adding column names
            ' from the lines adding values.
            Dim parts As String() = insert.Split({"SQL = SQL & "" SELECT """}, StringSplitOptions.None)
            Dim columns As Integer = Regex.Matches(parts(0), "SQL = SQL & ").Count
            Dim values As Integer = Regex.Matches(parts(1), "SQL = SQL & ").Count
            ' The insert must add one value for each column.
            Assert.True(columns > 0 AndAlso columns = values, table & ": " & columns & " columns, " & values & " values")
            ' The autonumber key is left out of the insert.
            If table = "Categories" Then Assert.DoesNotContain("m_CategoryID", insert)
            If table = "Orders" Then
                ' An empty date is inserted as Null rather than as a quoted empty string, and the
                ' update writes the same expression.
                Dim shippedOrNull As String = "IIf(Len(m_ShippedDate) > 0, ""'"" & FixSQL(m_ShippedDate) & ""'"", ""Null"")"
                Assert.Contains("SQL = SQL & " & shippedOrNull, insert)
                Assert.Contains("SQL = SQL & ""[ShippedDate] = "" & " & shippedOrNull, cls)
            End If
        Next
        Assert.Contains("FixSQL(m_CompanyName)", File.ReadAllText(Path.Combine(output, "clsCustomers.vb")))
        Assert.Contains("If LCase(strKeyType) = ""string""", File.ReadAllText(Path.Combine(output, "basCommonFunctions.vb")))
        Assert.Contains("strEntity As String = ""[Order Details]""", File.ReadAllText(Path.Combine(output, "Order_DetailsList.vb")))
    End Sub

    ''' <summary>Asserts that the written file holds each of the given lines, and none of the unwanted ones.</summary>
    Private Sub AssertWritten(ByVal file As String, ByVal lines As String(), Optional ByVal unwanted As String() = Nothing)
        Dim text As String = IO.File.ReadAllText(Path.Combine(output, file))
        For Each line As String In lines
            Assert.Contains(line, text)
        Next
        For Each line As String In If(unwanted, New String() {})
            Assert.DoesNotContain(line, text)
        Next
    End Sub

    <Fact>
    Public Sub GeneratedCodeFitsNamesWithSpacesAndKeepsTheInsertedKey()
        Dim db As New CodeGenDataLib.DataLib()
        db.DBType = "Microsoft Access"
        db.Filename = Path.Combine(programFolder, "northwind.mdb")
        ' A table with spaces in its names is added to the sample beside the program; the next
        ' test's constructor copies a fresh sample again.
        db.ExecuteSQL("CREATE TABLE [Order Notes] ([Note ID] INTEGER PRIMARY KEY AUTOINCREMENT, [Note Text] VARCHAR, [Weight] REAL, [Checked] BIT, [Price] CURRENCY, [Ratio] DOUBLE)")
        ' Windows code and then web code are generated into the same output folder, so the checks
        ' below cover both sets of files.
        For Each web As Boolean In {False, True}
            Start(0)
            ' The ampersand, angle bracket and quote test escaping into a VB string literal and
            ' into the XML config.
            wizard.txtAPassword.Text = "p&w<""x"
            wizard.chkWebSeparate.Checked = True
            Click(wizard.cmdLoadSample)
            ChooseAllUpToOutput(web)
            Click(wizard.cmdFinish, DialogResult.Yes)
            wizard.Close()
        Next
        ' Names with spaces become underscored identifiers but stay bracketed in SQL, and the key
        ' is read back with @@IDENTITY after the insert.
        AssertWritten("clsOrder_Notes.vb", {"SQL = SQL & ""[Note Text],""", "Note_ID = myDataLib.GetSQLCommand(""SELECT @@IDENTITY"").ExecuteScalar()",
            "Note_ID = IIf(IsDBNull(myTable.Rows(0).Item(""Note ID"")), 0, myTable.Rows(0).Item(""Note ID""))", "WHERE [Note ID] = "" & Note_ID",
            "WHERE  [Note ID] = "" & m_Note_ID", "Private m_Weight as Double", "[Price] = "" & m_Price.ToString(System.Globalization.CultureInfo.InvariantCulture)",
            "SQL = ""SELECT max([Note ID]) + 1 AS Total FROM [Order Notes] """, "If Not myTable Is Nothing Then myTable.Dispose()"})
        ' The unwanted line checks that the Double column Ratio is not bound as a Yes/No field.
        AssertWritten("Order_Notes.vb", {"myOrder_Notes.Note_ID = strKeyValue", "If Len(strKeyValue) > 0 Then", "strKeyValue = myOrder_Notes.Note_ID",
            "txtNote_ID.Text = strKeyValue", "Me.chkChecked.Name = ""chkChecked""", """Price"", ""Price"", ""money"")"}, {"""Ratio"", ""Ratio"", ""boolean"")"})
        AssertWritten("Order_Notes.resx", {"<value>Order_Notes</value>"})
        AssertWritten("Order_NotesList.vb", {"strSQL = ""select [Note ID],"})
        ' The quote in the password is doubled inside the generated VB literal.
        AssertWritten("DataLib.vb", {"password=p&w<""""x;""", "myDA.TableMappings.Add(""Table"", strDatasetName)"}, {"GetSQLCommand.ExecuteNonQuery()"})
        AssertWritten("basCommonFunctions.vb", {"GetSQLCommand(""DELETE FROM "" & strEntity & "" WHERE ["" & strKeyName & ""] = @KeyValue"")", "myParameter.Value = strKeyValue",
            "Function ShowCurrentRecordNumber(ByVal thisDataset As DataTable, ByVal thisForm As Form) As String", "If Not IsDBNull(e.Value) Then e.Value = CType(e.Value, Decimal)",
            "If ImageNumber < 1 Then ImageNumber = 1", "AddHandler ctlBinding.Parse, AddressOf StringToDouble", "If myCol.DataType.Name = ""Decimal"" Then"})
        Dim config As New Xml.XmlDocument()
        config.Load(Path.Combine(output, "app.config"))
        ' XmlDocument decodes the escaped characters, so the value reads back as the raw password.
        Assert.EndsWith(";password=p&w<""x;", config.SelectSingleNode("//add[@key='ConnectionString']/@value").Value)
        ' After InsertRecord, the page shows the key the insert produced.
        AssertWritten("Order_Notes.aspx.vb", {"myOrder_Notes.Note_ID = txtKeyValue.Text", "myOrder_Notes.InsertRecord()" & vbCrLf & "                    txtKeyValue.Text = myOrder_Notes.Note_ID"})
        AssertWritten("Order_Notes_list.aspx.vb", {"order by [Note ID]""", "DELETE from [Order Notes] where [Note ID] ="})
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub GenerateAspNetPagesFromSqlServer(ByVal codeBehind As Boolean)
        Start(1)
        ConnectToSqlSample()
        ' chkWebSeparate decides whether the pages get separate code-behind files.
        wizard.chkWebSeparate.Checked = codeBehind
        ChooseAllUpToOutput(web:=True)
        ' The Generate button is used here instead of Finish.
        Dim said As List(Of String) = Click(wizard.cmdGenerate, DialogResult.Yes)
        Assert.StartsWith("Code generation was successful! Please copy code output ASP.NET files", said(1))
        Dim files As String() = Directory.GetFiles(output).Select(Function(f) Path.GetFileName(f)).ToArray()
        For Each name As String In {"Web.config", "system_msg.aspx", "codegen_style.css", "default.aspx", "Order_Details.aspx", "Order_Details_list.aspx", "Shippers.aspx"}
            Assert.Contains(name, files)
        Next
        Assert.Equal(codeBehind, files.Contains("Shippers_list.aspx.vb"))
        ' The column name must appear either in the page or in its code-behind.
        Assert.Contains("CompanyName", File.ReadAllText(Path.Combine(output, "Shippers_list.aspx")) & If(codeBehind, File.ReadAllText(Path.Combine(output, "Shippers_list.aspx.vb")), ""))
    End Sub

    <Fact>
    Public Sub NavigationBackNextPicturesAndQuit()
        Start(1)
        ' Clicking a step picture before connecting only warns.
        Assert.Equal({"Please select the database first!"}, Answering(DialogResult.OK, Sub() Raise(wizard.picTables, "OnClick")))
        ConnectToSqlSample()
        wizard.cboTables.SetItemChecked(0, True)
        Click(wizard.cmdNext)
        Assert.True(wizard.grpStep3.Visible)
        wizard.cmdBack.PerformClick()
        Assert.True(wizard.grpStep2.Visible)
        wizard.cmdBack.PerformClick()
        Assert.Equal(0, wizard.iIndex)
        Assert.False(wizard.cmdBack.Enabled)
        ' Once connected, the options picture jumps straight to step 2.
        Answering(DialogResult.OK, Sub() Raise(wizard.picOptions, "OnClick"))
        Assert.Equal(2, wizard.iIndex)
        ' Answering No to the quit question keeps the wizard open.
        Dim asked As List(Of String) = Click(wizard.cmdCancel, DialogResult.No)
        Assert.StartsWith("Quit ", asked.Single())
        Assert.True(wizard.Visible)
    End Sub
End Class
