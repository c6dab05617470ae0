' Runs a Windows Forms wizard that collects a database connection (an Access file or a SQL Server
' login), a set of tables and some generation options, then passes them to a CodeGen object that
' writes source files into an output folder. Navigation goes through ResolveNextStep. It checks
' the fields the target step needs, copies connection values into the shared myCodeGen instance
' and loads the table list, then calls ActiveWizardView to show one of six stacked group boxes and
' record the step in iIndex. The boolConnChanged flag is set by edits to the SQL connection fields
' and by a change of database type. While it is set, navigation first shows step 0, and
' CheckConnectionStatus clears and reloads the catalog and table lists. cmdFinish_Click makes the
' final checks, runs GenerateCode and, on success, stores most form values with SaveSetting so
' that frmCodeGen_Load can restore them on the next start.
Imports CodeGen
Imports System.data.OleDb
Imports System.data.SqlClient
Imports Microsoft.VisualBasic.FileIO
Imports System.Security.Cryptography
Imports System.text
Imports System.Convert
Imports Microsoft.win32


''' <summary>
''' The form keeps its wizard state in a few public fields and in the checked state of its controls;
''' every handler below reads or changes that state.
''' </summary>
Public Class frmCodeGen
    ''' <summary>
    ''' The step currently shown. Only ActiveWizardView assigns it, and Back and Next ask for one
    ''' step below or above it.
    ''' </summary>
    Public iIndex As Integer
    ''' <summary>
    ''' The highest step index ResolveNextStep accepts. A higher target disables Next and stops, and
    ''' step 6 shows the same group as step 5.
    ''' </summary>
    Public iMaxTabs As Integer = 6
    ''' <summary>
    ''' Holds the connection properties, the license checks, the catalog and table loaders and the
    ''' generator. The form sets its properties before each load. A change of database type replaces
    ''' it with a fresh instance.
    ''' </summary>
    Public myCodeGen As New CodeGen
    ''' <summary>
    ''' Starts True so that the first navigation shows step 0 and the first catalog drop-down
    ''' triggers a load. Only the SQL Server path of CheckConnectionStatus sets it back to False,
    ''' and only when catalogs were found.
    ''' </summary>
    Public boolConnChanged As Boolean = True
    ''' <summary>
    ''' Lets the notice in the two connect handlers appear only once per run; the two handlers share
    ''' this flag.
    ''' </summary>
    Public boolTrialWarn As Boolean = False

    ''' <summary>
    ''' The process entry point runs the form on a single-threaded apartment thread, which Windows
    ''' Forms needs for its common dialogs such as the folder and file browsers.
    ''' </summary>
    <STAThread()> Shared Sub Main()
        Application.Run(New frmCodeGen)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' At step 0 this asks for step -1, which ResolveNextStep refuses by disabling Back.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ResolveNextStep(iIndex - 1)
    End Sub

    ''' <summary>
    ''' Moves the wizard to toIndex only if that step's checks pass. A failed check calls
    ''' ActiveWizardView with an earlier step and leaves with Exit Sub, so the closing
    ''' ActiveWizardView(toIndex) runs only on success. Step 1 can still rewrite toIndex to 0 when
    ''' no tables load. Each case also sets the Back, Next and Finish buttons for the step it shows.
    ''' </summary>
    Public Sub ResolveNextStep(ByVal toIndex As Integer)
        Try
            ' Out-of-range targets change only a button and never reach the view switch, so the
            ' current view stays as it is.
            If toIndex > iMaxTabs Then
                cmdNext.Enabled = False
                Exit Sub
            End If
            If toIndex < 0 Then
                cmdBack.Enabled = False
                Exit Sub
            End If
            ' While the connection is marked changed, step 0 is shown first. A check that fails
            ' further down therefore leaves the user on the connection step, and a full pass still
            ' moves on at the end.
            If boolConnChanged Then
                ActiveWizardView(0)
            End If

            ' The license check gets the Access filename or the selected SQL catalog together with
            ' the type. A False result stops navigation without touching the buttons.
            If cboDBType.SelectedItem = "Microsoft Access" Then
                If myCodeGen.CheckLicense(txtDBFilename.Text, cboDBType.SelectedItem, "") = False Then
                    Exit Sub
                End If
            Else
                If myCodeGen.CheckLicense(cboCatalog.SelectedItem, cboDBType.SelectedItem, "") = False Then
                    Exit Sub
                End If
            End If
            Select Case toIndex
                Case 0
                    'Wizard View
                    cmdBack.Enabled = False
                    cmdNext.Enabled = True
                    cmdFinish.Enabled = False
                    txtServerName.Focus()
                ' Step 1 checks the connection fields, fills in a default project name, copies the
                ' connection into myCodeGen and loads the table list.
                Case 1
                    If cboDBType.SelectedItem = "Microsoft Access" Then
                        If Len(txtDBFilename.Text) < 1 Then
                            MsgBox("Missing or invalid MS Access Database filename!", MsgBoxStyle.Exclamation)
                            ActiveWizardView(0)
                            Exit Sub
                        End If
                        If Len(txtProj.Text) < 1 Then
                            ' The project name defaults to the file's base name with dots
                            ' replaced, so "C:\data\sample.mdb" gives "sample_mdb". Without a
                            ' directory separator in the path, the name is left blank.
                            If InStr(txtDBFilename.Text, IO.Path.DirectorySeparatorChar) > 0 Then
                                txtProj.Text = Replace((Mid(txtDBFilename.Text, InStrRev(txtDBFilename.Text, IO.Path.DirectorySeparatorChar) + 1, Len(txtDBFilename.Text))), ".", "_")
                            End If
                        End If
                    Else
                        ' For SQL Server all four fields must be non-empty here, even when
                        ' integrated security is checked.
                        If Len(txtServerName.Text) < 1 Or Len(cboCatalog.SelectedItem) < 1 Or Len(txtUID.Text) < 1 Or Len(txtPassword.Text) < 1 Then
                            MsgBox("Missing or invalid Database connection information!", MsgBoxStyle.Exclamation)
                            ActiveWizardView(0)
                            Exit Sub
                        End If
                        ' The catalog name is used exactly as written. The character replacement
                        ' in FixProjectName runs only when txtProj loses focus.
                        If Len(txtProj.Text) < 1 Then
                            txtProj.Text = cboCatalog.SelectedItem
                        End If
                    End If
                    cmdBack.Enabled = True
                    cmdNext.Enabled = True
                    cmdFinish.Enabled = False
                    Try
                        Cursor = Cursors.WaitCursor
                        ' Each connection property is assigned before LoadTables, which itself
                        ' receives only the target list and the type text.
                        myCodeGen.DBType = cboDBType.SelectedItem
                        If cboDBType.SelectedItem = "Microsoft Access" Then
                            myCodeGen.Filename = txtDBFilename.Text
                            myCodeGen.UID = txtAUserID.Text
                            myCodeGen.Password = txtAPassword.Text
                            myCodeGen.IntegratedSecurity = chkIntegratedA.Checked
                        Else
                            myCodeGen.Servername = txtServerName.Text
                            myCodeGen.Catalog = cboCatalog.SelectedItem
                            myCodeGen.UID = txtUID.Text
                            myCodeGen.Password = txtPassword.Text
                            myCodeGen.IntegratedSecurity = chkIntegrated.Checked
                        End If
                        myCodeGen.LoadTables(Me.cboTables, cboDBType.Text)
                        ' An empty table list sends the wizard back to step 0 by rewriting
                        ' toIndex. The closing ActiveWizardView(0) then also hides grpStep6, which
                        ' is not hidden here.
                        If cboTables.Items.Count < 1 Then
                            grpStep1.Visible = True
                            grpStep1.BringToFront()
                            toIndex = 0
                            grpStep2.Visible = False
                            grpStep3.Visible = False
                            grpStep4.Visible = False
                            grpStep5.Visible = False
                            txtServerName.Focus()
                        End If
                        Cursor = Cursors.Default
                    Catch ex As Exception
                        grpStep1.Visible = True
                        grpStep1.BringToFront()
                        toIndex = 0
                        grpStep2.Visible = False
                        grpStep3.Visible = False
                        grpStep4.Visible = False
                        grpStep5.Visible = False
                        txtServerName.Focus()
                        Cursor = Cursors.Default
                    End Try
                ' Step 2 checks the connection again. For Access this is the first place where the
                ' file must actually exist, since step 1 only required a non-empty name. At least
                ' one table must also be checked.
                Case 2
                    If cboDBType.SelectedItem = "Microsoft Access" Then
                        If Not IO.File.Exists(txtDBFilename.Text) Then
                            MsgBox("The MS Access Database does not exist!", MsgBoxStyle.Critical)
                            grpStep1.Visible = True
                            grpStep1.BringToFront()
                            grpStep2.Visible = False
                            grpStep3.Visible = False
                            grpStep4.Visible = False
                            grpStep5.Visible = False
                            grpStep6.Visible = False
                            txtDBFilename.Focus()
                            Exit Sub
                        End If
                    Else
                        If Len(txtServerName.Text) < 1 Or Len(cboCatalog.SelectedItem) < 1 Or Len(txtUID.Text) < 1 Or Len(txtPassword.Text) < 1 Then
                            MsgBox("Missing or invalid Database connection information!", MsgBoxStyle.Exclamation)
                            grpStep1.Visible = True
                            grpStep1.BringToFront()
                            grpStep2.Visible = False
                            grpStep3.Visible = False
                            grpStep4.Visible = False
                            grpStep5.Visible = False
                            grpStep6.Visible = False
                            txtServerName.Focus()
                            Exit Sub
                        End If
                    End If
                    ' CheckedItems counts only the ticked tables, not all loaded ones. With none
                    ' ticked, the user is sent back to the table list.
                    If cboTables.CheckedItems.Count < 1 Then
                        MsgBox("No tables were selected!", MsgBoxStyle.OkOnly)
                        ActiveWizardView(1)
                        Exit Sub
                    End If
                    cmdBack.Enabled = True
                    cmdNext.Enabled = True
                    cmdFinish.Enabled = False
                ' Step 3 checks the options chosen on step 2. The connection string is filled in
                ' before the checks, so it is present even when a check sends the user back. Its
                ' argument says whether the Windows target is selected.
                Case 3
                    'Set connection string
                    txtConnectionString.Text = myCodeGen.GetRunTime_ConnectionString(Me.cmdCodeTarget.Checked)
                    ' At least one code target and at least one of the four components must be
                    ' chosen.
                    If cmdCodeTarget.Checked = False And cmdCodeTargetASP.Checked = False Then
                        MsgBox("No code target was specified!", MsgBoxStyle.Exclamation)
                        ActiveWizardView(2)
                        Exit Sub
                    End If
                    If chkmaster.Checked = False And chkDetail.Checked = False And chkBL.Checked = False And chkDAL.Checked = False Then
                        MsgBox("No code components were selected!", MsgBoxStyle.Exclamation)
                        ActiveWizardView(2)
                        Exit Sub
                    End If
                    ' optFull starts checked and is disabled for ASP.NET targets. Checked asks for the
                    ' full project and unchecked for stand-alone files; only an indeterminate box
                    ' specifies neither.
                    If optFull.CheckState = CheckState.Indeterminate Then
                        MsgBox("The Project or Stand-alone option was not specified!", MsgBoxStyle.Exclamation)
                        ActiveWizardView(2)
                        Exit Sub
                    End If
                    ' Finish becomes available from this step onwards.
                    cmdBack.Enabled = True
                    cmdNext.Enabled = True
                    cmdFinish.Enabled = True
                    Exit Select
                ' A project name is required only for the Windows target, so an ASP.NET-only run
                ' can proceed without one.
                Case 4
                    If Len(txtProj.Text) < 1 And cmdCodeTarget.Checked = True Then
                        MsgBox("The project name was not specified!", MsgBoxStyle.Exclamation)
                        ActiveWizardView(3)
                        Exit Sub
                    End If
                    cmdBack.Enabled = True
                    cmdNext.Enabled = True
                    cmdFinish.Enabled = True

                ' Only a non-empty path is required here; whether the folder exists is checked
                ' later in cmdFinish_Click. On failure the same step is shown again.
                Case 5
                    If Len(txtPath.Text) < 1 Then
                        MsgBox("The path was not specified or does not exist!", MsgBoxStyle.Exclamation)
                        ActiveWizardView(5)
                        Exit Sub
                    End If

                    cmdBack.Enabled = True
                    cmdNext.Enabled = False
                    cmdFinish.Enabled = True

            End Select
            ' Reached only after every check for the target step has passed, or after step 1 reset
            ' toIndex to 0.
            ActiveWizardView(toIndex)
        Catch ex As Exception
            ' Any unexpected error is reported through ShowError, tagged with a label that
            ' identifies this method.
            myCodeGen.ShowError(ex, "CodeGenSteps")
        End Try
    End Sub
    ''' <summary>
    ''' Asks for the step after iIndex; ResolveNextStep decides whether the move happens.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ResolveNextStep(iIndex + 1)

    End Sub
    ''' <summary>
    ''' Exits the application only after a Yes answer; No leaves the wizard unchanged.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        If MsgBox("Quit " & Application.ProductName & "? Are you sure?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
            Application.Exit()
        End If
    End Sub


    ''' <summary>
    ''' Fills the type list before any index is set, then restores the values saved by the last
    ''' successful run. Setting the saved type index raises SelectedIndexChanged, which shows the
    ''' matching Access or SQL group and creates a fresh myCodeGen. The view starts at step 0.
    ''' </summary>
    Private Sub frmCodeGen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = Application.ProductName & ": Trial Mode"
        cboDBType.Items.Add("Microsoft Access")
        cboDBType.Items.Add("MS SQL Server")
        cboDBType.SelectedIndex = 0
        txtPath.Text = GetSetting(Application.ProductName, "settings", "output_path", "")
        ' GetSetting returns text, which is converted to the list index here. The default of 0
        ' selects Microsoft Access.
        cboDBType.SelectedIndex = GetSetting(Application.ProductName, "settings", "dbtype", 0)
        txtServerName.Text = GetSetting(Application.ProductName, "settings", "server_name", "")
        txtUID.Text = GetSetting(Application.ProductName, "settings", "uid", "")
        txtPassword.Text = GetSetting(Application.ProductName, "settings", "pwd", "")
        ' The Access and SQL integrated-security boxes both read the single "ais" key, so on load
        ' they always start with the same value.
        chkIntegrated.Checked = GetSetting(Application.ProductName, "settings", "ais", False)
        '--tab2
        txtDBFilename.Text = GetSetting(Application.ProductName, "settings", "db_filename", "")
        txtAUserID.Text = GetSetting(Application.ProductName, "settings", "uida", "")
        txtAPassword.Text = GetSetting(Application.ProductName, "settings", "pwda", "")
        chkIntegratedA.Checked = GetSetting(Application.ProductName, "settings", "ais", False)
        ActiveWizardView(0)
        WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Checks the output folder, shows the results group and asks for confirmation. It then calls
    ''' GenerateCode with nearly the whole form state and reports the outcome. Settings are saved
    ''' only when GenerateCode returns True.
    ''' </summary>
    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        Try
            If Len(txtPath.Text) < 1 Then
                MsgBox("The path was not specified or does not exist!", MsgBoxStyle.Exclamation)
                ActiveWizardView(5)
                Exit Sub
            End If
            ' An existence check that ResolveNextStep step 5 leaves out; a non-empty path to a
            ' missing folder is stopped here.
            If Not IO.Directory.Exists(txtPath.Text) Then
                MsgBox("The specified path does not exist!", MsgBoxStyle.Exclamation)
                ActiveWizardView(5)
                Exit Sub
            End If
            cmdBack.Enabled = True
            cmdNext.Enabled = False
            cmdFinish.Enabled = True
            ' The results group is shown directly rather than through ActiveWizardView, so iIndex
            ' keeps the step the user came from.
            grpStep6.Visible = True
            grpStep6.BringToFront()
            grpStep1.Visible = False
            grpStep2.Visible = False
            grpStep3.Visible = False
            grpStep4.Visible = False
            grpStep5.Visible = False
            If MsgBox("Code will be generated in the folder '" & txtPath.Text & "' continue?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                ' DoEvents lets the status text and the cleared results list repaint before
                ' generation holds the UI thread.
                txtStatus.Text = "Starting code generation......"
                Application.DoEvents()
                txtStatus.Text = ""
                lstResults.Items.Clear()
                Application.DoEvents()
                Cursor = Cursors.WaitCursor
                ' GenerateCode writes its progress into lstResults and txtStatus. It receives the
                ' project name in three argument positions and two separate GetGUIID results. The
                ' Access filename and the type are passed at the end.
                If myCodeGen.GenerateCode(txtProj.Text, txtPath.Text, chkBL.Checked, chkDAL.Checked, chkDetail.Checked, chkmaster.Checked, Me.cmdCodeTarget.Checked, Me.cmdCodeTargetASP.Checked, _
                lstResults, txtStatus, txtServerName.Text, cboCatalog.SelectedItem, txtUID.Text, txtPassword.Text, cboTables, optFull.Checked, False, optConfigFile.Checked, optCommonBas.Checked, _
                   txtProj.Text, "", txtProj.Text, txtConnectionString.Text, myCodeGen.GetGUIID(), myCodeGen.GetGUIID, chkWebSeparate.Checked, txtDBFilename.Text, cboDBType.SelectedItem) = True Then
                    ' The file count is the number of entries GenerateCode left in lstResults.
                    txtStatus.Text = "Code generation complete for Project [" & txtProj.Text & "] created " & lstResults.Items.Count & " files/objects!"
                    SaveSetting(Application.ProductName, "settings", "output_path", txtPath.Text)
                    SaveSetting(Application.ProductName, "settings", "dbtype", cboDBType.SelectedIndex)
                    SaveSetting(Application.ProductName, "settings", "server_name", txtServerName.Text)
                    SaveSetting(Application.ProductName, "settings", "uid", txtUID.Text)
                    ' Passwords are not kept: each is saved empty, which also clears one kept before.
                    SaveSetting(Application.ProductName, "settings", "pwd", "")
                    ' The catalog is saved only when one is selected; an index of -1 means nothing
                    ' is selected.
                    If cboCatalog.SelectedIndex >= 0 Then
                        SaveSetting(Application.ProductName, "settings", "catalog", cboCatalog.SelectedItem)
                    End If
                    SaveSetting(Application.ProductName, "settings", "ais", chkIntegrated.Checked)
                    SaveSetting(Application.ProductName, "settings", "db_filename", txtDBFilename.Text)
                    SaveSetting(Application.ProductName, "settings", "uida", txtAUserID.Text)
                    SaveSetting(Application.ProductName, "settings", "pwda", "")
                    ' The Access box is written to "ais" after the SQL box, so its value is what
                    ' the next load gives to both boxes.
                    SaveSetting(Application.ProductName, "settings", "ais", chkIntegratedA.Checked)
                    ' The closing advice depends on two things, the database type and whether the
                    ' ASP.NET target was chosen, which gives four possible messages.
                    If cboDBType.SelectedItem = "Microsoft Access" And cmdCodeTargetASP.Checked = True Then
                        MsgBox("Code generation was successful! Please copy the Access database and code output ASP.NET files to the Web Server. No compiling is necessary for a Web project. " & vbCrLf & vbCrLf & "Just make sure the Web Guest account has read/write permissions on the database. Modify the OLEDB connection strings to reflect the Data Source Name (DSN) or location of the database file; if it's in a different folder than the web files.", MsgBoxStyle.Exclamation, Application.ProductName)
                    ElseIf cboDBType.SelectedItem = "MS SQL Server" And cmdCodeTargetASP.Checked = True Then
                        MsgBox("Code generation was successful! Please copy code output ASP.NET files to the Web Server. No compiling is necessary for a Web project. Remember to modify connection string to reflect the runtime Data Source Name (DSN).", MsgBoxStyle.Exclamation, Application.ProductName)
                    ElseIf cboDBType.SelectedItem = "Microsoft Access" And cmdCodeTargetASP.Checked = False Then
                        MsgBox("Code generation was successful! Please compile the project by opening the VB.NET (.vbproj) file and choosing Build in Visual Studio. " & vbCrLf & vbCrLf & "To run the application please make sure the Access Database file is in the same folder as the application or modify the OLEDB connection string to reflect the Data Source Name (DSN) or location of the database file; if it's in a different folder than the web files.", MsgBoxStyle.Exclamation, Application.ProductName)
                    ElseIf cboDBType.SelectedItem = "MS SQL Server" And cmdCodeTargetASP.Checked = False Then
                        MsgBox("Code generation was successful! Please compile the project by opening the VB.NET (.vbproj) file and choosing Build in Visual Studio. " & vbCrLf & vbCrLf & "To run the application please remember to modify the OLEDB connection string to reflect the Data Source Name (DSN) or location of the database server", MsgBoxStyle.Exclamation, Application.ProductName)
                    End If
                Else
                    ' A False result leaves every saved setting unchanged.
                    txtStatus.Text = "Code generation failed with errors!"
                End If
                Cursor = Cursors.Default
                Application.DoEvents()
            Else
                txtStatus.Text = "Code generation cancelled!"
            End If
        Catch ex As Exception
            ' An exception in any step above lands here, and its message also goes into the status
            ' box.
            myCodeGen.ShowError(ex, "cmdFinish")
            txtStatus.Text = "Code Generator had errors: " & ex.Message
        Finally
            ' Restores the cursor even when GenerateCode throws.
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub TabControl1_TabIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ResolveNextStep(iIndex)
    End Sub

    Private Sub TabDB_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ResolveNextStep(0)
    End Sub

    Private Sub TabTables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ResolveNextStep(1)
    End Sub

    Private Sub TabOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ResolveNextStep(2)
    End Sub

    Private Sub TabOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ResolveNextStep(3)
    End Sub

    Private Sub TabResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ResolveNextStep(4)
    End Sub

    Private Sub TabTables_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ResolveNextStep(2)
    End Sub

    Private Sub grpStep1_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Shows exactly one of the six step groups, hides the others and moves the shown one to a
    ''' fixed position so that all steps appear in the same place. The index is then recorded in
    ''' iIndex. Steps 5 and 6 both show grpStep6. Steps 0 and 1 also move keyboard focus to their
    ''' first control.
    ''' </summary>
    Public Sub ActiveWizardView(ByVal Index As Integer)
        Dim grp As GroupBox
        Select Case Index
            Case 0
                grpStep1.Visible = True
                grpStep1.BringToFront()
                grp = grpStep1
                grpStep2.Visible = False
                grpStep3.Visible = False
                grpStep4.Visible = False
                grpStep5.Visible = False
                grpStep6.Visible = False
                txtServerName.Focus()
            Case 1
                grpStep2.Visible = True
                grpStep2.BringToFront()
                grp = grpStep2
                cboTables.Focus()
                grpStep1.Visible = False
                grpStep3.Visible = False
                grpStep4.Visible = False
                grpStep5.Visible = False
                grpStep6.Visible = False
            Case 2
                grpStep3.Visible = True
                grpStep3.BringToFront()
                grp = grpStep3
                grpStep2.Visible = False
                grpStep1.Visible = False
                grpStep4.Visible = False
                grpStep5.Visible = False
                grpStep6.Visible = False
            Case 3
                grpStep4.Visible = True
                grpStep4.BringToFront()
                grp = grpStep4
                grpStep1.Visible = False
                grpStep2.Visible = False
                grpStep3.Visible = False
                grpStep5.Visible = False
                grpStep6.Visible = False
            Case 4
                grpStep5.Visible = True
                grpStep5.BringToFront()
                grp = grpStep5
                grpStep1.Visible = False
                grpStep2.Visible = False
                grpStep3.Visible = False
                grpStep4.Visible = False
                grpStep6.Visible = False
            Case 5
                grpStep6.Visible = True
                grpStep6.BringToFront()
                grp = grpStep6
                grpStep1.Visible = False
                grpStep2.Visible = False
                grpStep3.Visible = False
                grpStep4.Visible = False
                grpStep5.Visible = False
            Case 6
                grpStep6.Visible = True
                grpStep6.BringToFront()
                grp = grpStep6
                grpStep1.Visible = False
                grpStep2.Visible = False
                grpStep3.Visible = False
                grpStep4.Visible = False
                grpStep5.Visible = False
        End Select
        ' Every group is placed at the same point, 12 by 42, so the groups overlap and visibility
        ' alone decides which step the user sees.
        grp.BringToFront()
        grp.Left = 12
        grp.Top = 42
        ' iIndex is updated only here, so Back and Next always count from the last view shown
        ' through this method.
        iIndex = Index
        If Index > iMaxTabs Then
            cmdNext.Enabled = False
            Exit Sub
        End If
        ' Only Back is changed at step 0; the remaining buttons are left as the caller set them.
        If Index = 0 Then
            cmdBack.Enabled = False
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Ticks every loaded table, so at least one is checked whenever the list is not empty.
    ''' </summary>
    Private Sub cmdSelectAllTables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllTables.Click
        Dim I As Integer
        Try
            For I = 0 To cboTables.Items.Count - 1
                cboTables.SetItemChecked(I, True)
            Next
        Catch ex As Exception
            myCodeGen.ShowError(ex, "SellectAllTables")
        End Try

    End Sub

    ''' <summary>
    ''' Clears every tick; step 2 then refuses to continue until a table is ticked again.
    ''' </summary>
    Private Sub cmdDeSelectAllTables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeSelectAllTables.Click
        Dim I As Integer
        Try
            For I = 0 To cboTables.Items.Count - 1
                cboTables.SetItemChecked(I, False)
            Next
        Catch ex As Exception
            myCodeGen.ShowError(ex, "SellectAllTables")
        End Try

    End Sub

    Private Sub txtProj_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Replaces spaces, dots, commas and both slash characters with underscores, so "my.proj 1"
    ''' becomes "my_proj_1".
    ''' </summary>
    Public Sub FixProjectName()
        txtProj.Text = Replace(txtProj.Text, " ", "_")
        txtProj.Text = Replace(txtProj.Text, ".", "_")
        txtProj.Text = Replace(txtProj.Text, ",", "_")
        txtProj.Text = Replace(txtProj.Text, "/", "_")
        txtProj.Text = Replace(txtProj.Text, "\", "_")
    End Sub

    ''' <summary>
    ''' If the dialog is cancelled, SelectedPath keeps its earlier value, so txtPath usually stays
    ''' the same. When the old path did not exist and nothing was picked before, txtPath becomes
    ''' empty.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        FolderBrowserDialog1.ShowNewFolderButton = True
        If IO.Directory.Exists(txtPath.Text) Then
            FolderBrowserDialog1.SelectedPath = txtPath.Text
        End If
        FolderBrowserDialog1.ShowDialog()
        txtPath.Text = FolderBrowserDialog1.SelectedPath
    End Sub

    Private Sub txtProj_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProj.Leave
        FixProjectName()
    End Sub

    ''' <summary>
    ''' PerformClick raises Click only while Finish can be selected, so this button has no effect
    ''' before Finish is enabled.
    ''' </summary>
    Private Sub cmdGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGenerate.Click
        cmdFinish.PerformClick()
    End Sub

    ''' <summary>
    ''' The picture shortcuts jump straight to a step, but only when the catalog list holds items;
    ''' this check applies for both database types.
    ''' </summary>
    Private Sub picDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picDB.Click
        If cboCatalog.Items.Count < 1 Then
            MsgBox("Please select the database first!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Application.ProductName)
            Exit Sub
        End If
        ResolveNextStep(0)
    End Sub

    Private Sub picTables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picTables.Click
        If cboCatalog.Items.Count < 1 Then
            MsgBox("Please select the database first!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Application.ProductName)
            Exit Sub
        End If
        ResolveNextStep(1)

    End Sub

    ''' <summary>
    ''' The Options picture goes to step 3 and the Project picture to step 2, so the picture names
    ''' do not follow the step order.
    ''' </summary>
    Private Sub picOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOptions.Click
        If cboCatalog.Items.Count < 1 Then
            MsgBox("Please select the database first!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Application.ProductName)
            Exit Sub
        End If
        ResolveNextStep(3)
    End Sub

    Private Sub picOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOutput.Click
        If cboCatalog.Items.Count < 1 Then
            MsgBox("Please select the database first!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Application.ProductName)
            Exit Sub
        End If
        ResolveNextStep(4)
    End Sub

    Private Sub picResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picResults.Click
        If cboCatalog.Items.Count < 1 Then
            MsgBox("Please select the database first!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Application.ProductName)
            Exit Sub
        End If
        ResolveNextStep(5)
    End Sub

    Private Sub picProj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picProj.Click
        If cboCatalog.Items.Count < 1 Then
            MsgBox("Please select the database first!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Application.ProductName)
            Exit Sub
        End If
        ResolveNextStep(2)
    End Sub

    Private Sub cmdCodeTargetASP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCodeTargetASP.CheckedChanged
        FixWebWinStatus()
    End Sub

    ''' <summary>
    ''' The ASP.NET target disables the full-project switch, the business and data layer boxes, the
    ''' UI module group and the connection-string choices, and it enables the ASP.NET group.
    ''' Disabling a box does not clear its tick, and cmdFinish_Click still passes the checked
    ''' values.
    ''' </summary>
    Public Sub FixWebWinStatus()
        If cmdCodeTargetASP.Checked = True Then
            optFull.Enabled = False
            chkBL.Enabled = False
            chkDAL.Enabled = False
            grpUIModule.Enabled = False
            grpASPNET.Enabled = True
            optConfigFile.Enabled = False
            optHardcode.Enabled = False
        Else
            optConfigFile.Enabled = True
            optHardcode.Enabled = True
            grpUIModule.Enabled = True
            grpASPNET.Enabled = False
            optFull.Enabled = True
            chkBL.Enabled = True
            chkDAL.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Both target buttons run the same refresh, so a change to either one brings the enabled state
    ''' back in line.
    ''' </summary>
    Private Sub cmdCodeTarget_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCodeTarget.CheckedChanged
        FixWebWinStatus()
    End Sub

    ''' <summary>
    ''' Edits to the SQL login, server and password set the changed flag, so the catalog and table
    ''' lists are reloaded before they are used again.
    ''' </summary>
    Private Sub txtUID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUID.TextChanged
        boolConnChanged = True
    End Sub
    Private Sub txtServerName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServerName.TextChanged
        boolConnChanged = True
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        boolConnChanged = True
    End Sub

    Private Sub cboCatalog_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCatalog.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Opening the catalog drop-down checks the connection and loads the catalogs first if the list
    ''' is empty.
    ''' </summary>
    Private Sub cboCatalog_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCatalog.DropDown
        CheckConnectionStatus(cboDBType.SelectedItem)
    End Sub

    ''' <summary>
    ''' For SQL Server, a changed connection clears the catalog list, and catalogs load only when
    ''' that list is empty. The server name and login are required here, but the password is not.
    ''' The flag is cleared and Next enabled only when catalogs were found. For Access, the file
    ''' must exist; the credentials are then copied and ResolveNextStep(1) loads the tables and
    ''' moves on. The Access path leaves boolConnChanged as it was.
    ''' </summary>
    Public Sub CheckConnectionStatus(ByVal DBType As String)
        If boolConnChanged Then
            If DBType = "MS SQL Server" Then
                cboCatalog.Items.Clear()
            End If
            cboTables.Items.Clear()
        End If
        If DBType = "MS SQL Server" Then
            If cboCatalog.Items.Count < 1 Then
                Try
                    If Len(txtServerName.Text) < 1 Then
                        MsgBox("The SQL Server name or address is required!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                        txtServerName.Focus()
                        Exit Sub
                    End If
                    If Len(txtUID.Text) < 1 Then
                        MsgBox("A SQL Server Login ID address is required!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                        txtUID.Focus()
                        Exit Sub
                    End If
                    Cursor = Cursors.WaitCursor
                    myCodeGen.Servername = txtServerName.Text
                    ' The Access filename is copied here as well, so myCodeGen holds both values.
                    myCodeGen.Filename = txtDBFilename.Text
                    myCodeGen.DBType = cboDBType.SelectedItem
                    myCodeGen.UID = txtUID.Text
                    myCodeGen.Password = txtPassword.Text
                    myCodeGen.IntegratedSecurity = chkIntegrated.Checked
                    myCodeGen.LoadDatabases(cboCatalog)
                    Cursor = Cursors.Default
                Catch ex As Exception
                    grpStep1.Visible = True
                    grpStep1.BringToFront()
                    grpStep2.Visible = False
                    grpStep3.Visible = False
                    grpStep4.Visible = False
                    grpStep5.Visible = False
                    txtServerName.Focus()
                    Cursor = Cursors.Default
                End Try
            End If
            If cboCatalog.Items.Count > 0 Then
                boolConnChanged = False
                cmdNext.Enabled = True
            Else
                boolConnChanged = True
                cmdNext.Enabled = False
            End If
        Else
            Try
                If Len(txtDBFilename.Text) < 1 Then
                    MsgBox("The MS Access Database filename is required!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                    txtDBFilename.Focus()
                    Exit Sub
                End If
                If Not IO.File.Exists(txtDBFilename.Text) Then
                    MsgBox("The MS Access Database does not exist!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                    txtDBFilename.Focus()
                    Exit Sub
                End If
                Cursor = Cursors.WaitCursor
                myCodeGen.Filename = txtDBFilename.Text
                myCodeGen.DBType = cboDBType.SelectedItem
                myCodeGen.UID = txtAUserID.Text
                myCodeGen.IntegratedSecurity = chkIntegratedA.Checked
                myCodeGen.Password = txtAPassword.Text
                ' For Access there is no catalog to pick, so connecting goes straight to table
                ' loading in step 1.
                ResolveNextStep(1)
                Cursor = Cursors.Default
            Catch ex As Exception
                grpStep1.Visible = True
                grpStep1.BringToFront()
                grpStep2.Visible = False
                grpStep3.Visible = False
                grpStep4.Visible = False
                grpStep5.Visible = False
                txtDBFilename.Focus()
                Cursor = Cursors.Default
            Finally
                Cursor = Cursors.Default
            End Try
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clicking the catalog box clears the table list, so a list loaded for another catalog is not
    ''' shown.
    ''' </summary>
    Private Sub cboCatalog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCatalog.Click
        cboTables.Items.Clear()
    End Sub


    ''' <summary>
    ''' With the Enter key, focus moves through server name, login and password. Handled stops the
    ''' key from reaching the text box.
    ''' </summary>
    Private Sub txtServerName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtServerName.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            txtUID.Focus()
        End If
    End Sub

    Private Sub txtUID_RightToLeftChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUID.RightToLeftChanged

    End Sub

    Private Sub txtUID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUID.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            txtPassword.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Enter in the password box connects by calling the connect handler directly, without a real
    ''' click event.
    ''' </summary>
    Private Sub txtPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            cmdConnect_Click(Me, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Focus goes to the server name only while no catalogs are loaded and no server name is filled
    ''' in. Every activation also restores a normal window state.
    ''' </summary>
    Private Sub frmCodeGen_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If cboCatalog.Items.Count < 1 And txtServerName.Text.Length = 0 Then
            txtServerName.Focus()
        End If
        WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Shows the notice once per run. The form is then reactivated and DoEvents is called so that
    ''' it repaints after the box closes. The connection is checked with the type text and focus
    ''' moves to the catalog list.
    ''' </summary>
    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        If boolTrialWarn = False Then
            MsgBox("This trial software is limited to the 'pubs' and 'northwind' test databases in MS Access or MS SQL Server! Please visit http://www.toolvendor.example to order a functional copy of " & Application.ProductName & ".", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, Application.ProductName)
            boolTrialWarn = True
            Me.Activate()
            System.Windows.Forms.Application.DoEvents()
        End If
        CheckConnectionStatus(cboDBType.Text)
        cboCatalog.Focus()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        System.Diagnostics.Process.Start("http://www.toolvendor.example/help/guide.htm")
    End Sub

    Private Sub frmCodeGen_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        System.Diagnostics.Process.Start("http://www.toolvendor.example/help/guide.htm")
    End Sub

    ''' <summary>
    ''' Swaps the Access and SQL field groups, marks the connection as changed and clears the
    ''' tables. It also replaces myCodeGen so that no property set for the other type stays in
    ''' place.
    ''' </summary>
    Private Sub cboDBType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDBType.SelectedIndexChanged
        If cboDBType.SelectedItem = "Microsoft Access" Then
            grpAccess.Visible = True
            grpSQL.Visible = False
        Else
            grpAccess.Visible = False
            grpSQL.Visible = True
        End If
        boolConnChanged = True
        cboTables.Items.Clear()
        myCodeGen = Nothing
        myCodeGen = New CodeGen
    End Sub

    ''' <summary>
    ''' The notice shares boolTrialWarn with the SQL connect button, so only the first of the two
    ''' buttons clicked shows it.
    ''' </summary>
    Private Sub cmdConnectA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnectA.Click
        If boolTrialWarn = False Then
            MsgBox("This trial software is limited to the 'pubs' and 'northwind' test databases in MS SQL Server! Please visit http://www.toolvendor.example to order a functional copy of " & Application.ProductName & ".", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, Application.ProductName)
            boolTrialWarn = True
            Me.Activate()
            System.Windows.Forms.Application.DoEvents()
        End If
        CheckConnectionStatus(cboDBType.Text)
    End Sub

    ''' <summary>
    ''' OpenFileDialog keeps the seeded filename when the dialog is cancelled. When the resulting
    ''' file exists, Next is enabled and the Access connect runs automatically.
    ''' </summary>
    Private Sub cmdBrowserDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowserDB.Click
        ' This is the executable's folder without a trailing separator, so "C:\App\gen.exe" gives
        ' "C:\App".
        OpenFileDialog1.InitialDirectory = Mid(Application.ExecutablePath, 1, InStrRev(Application.ExecutablePath, IO.Path.DirectorySeparatorChar) - 1)
        If IO.File.Exists(txtDBFilename.Text) Then
            OpenFileDialog1.FileName = txtDBFilename.Text
        End If
        OpenFileDialog1.ShowDialog()
        txtDBFilename.Text = OpenFileDialog1.FileName
        If IO.File.Exists(txtDBFilename.Text) Then
            cmdNext.Enabled = True
            cmdConnectA.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' This does not change cboDBType, and CheckConnectionStatus follows the type text, so the SQL
    ''' branch is taken if MS SQL Server is selected.
    ''' </summary>
    Private Sub cmdLoadSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoadSample.Click
        ' Here the trailing separator is kept, so "C:\App\gen.exe" gives "C:\App\northwind.mdb".
        txtDBFilename.Text = Mid$(Application.ExecutablePath, 1, InStrRev(Application.ExecutablePath, IO.Path.DirectorySeparatorChar)) & "northwind.mdb"
        cmdConnectA.PerformClick()
    End Sub
End Class
