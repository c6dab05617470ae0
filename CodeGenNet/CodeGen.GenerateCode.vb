' Generates a Visual Basic project's source files from the database tables ticked in a checked
' list, writes each one through WriteToFile and shows progress in a status label.
' Table-independent files are emitted first. Then each checked table is queried for its columns,
' and business objects, WinForms list and detail forms and web pages are produced for it according
' to the Boolean switches. During the loop the method collects MDI menu fragments, a project-file
' item list and an @-separated table list, and after the loop these produce the MDI form,
' default.aspx and the .vbproj. A failure in one table is reported and that table is skipped; any
' other failure returns False, and usage is recorded in every case.
Option Compare Text

Imports System.Text
Imports System.IO
Imports CodeGenDataLib

Partial Public Class CodeGen



    ''' <summary>
    ''' Returns True when the run reaches its end, even if some tables failed, because those
    ''' exceptions are caught inside the loop. It returns False only when an exception reaches the
    ''' outer handler. The strServerName, strCatalog, strUID and strPassword parameters feed the
    ''' generated config files, the connection code and the usage record. The switches combine: for
    ''' example, boolMaster with boolWin yields list forms, and boolMaster with boolWeb yields list
    ''' pages.
    ''' </summary>
    Public Function GenerateCode( _
                                ByVal strProjectName As String, _
                                ByVal strOutputPath As String, _
                                ByVal boolBusinessObjects As Boolean, _
                                ByVal boolDAL As Boolean, _
                                ByVal boolDetail As Boolean, _
                                ByVal boolMaster As Boolean, _
                                ByVal boolWin As Boolean, _
                                ByVal boolWeb As Boolean, _
                                ByVal lstResult As ListBox, _
                                ByVal txtStatus As Label, _
                                ByVal strServerName As String, _
                                ByVal strCatalog As String, _
                                ByVal strUID As String, _
                                ByVal strPassword As String, _
                                ByVal cboTables As CheckedListBox, _
                                ByVal boolFull As Boolean, _
                                ByVal boolPrefix As Boolean, _
                                ByVal boolConfigFile As Boolean, _
                                ByVal boolCommonBas As Boolean, _
                                ByVal strProTitle As String, _
                                ByVal strCompany As String, _
                                ByVal strTitle As String, _
                                ByVal strRunTimeConnection As String, _
                                ByVal strGUIID As String, _
                                ByVal strAssemblyGUIID As String, _
                                ByVal boolWebSeparate As Boolean, _
                                ByVal DBFilename As String, _
                                ByVal DBType As String _
                                ) As Boolean
        ' Declared outside the Try so the Finally block can pass it to SetUsage. It stays Nothing
        ' when no table completes.
        Dim strTableList As String

        Try
            ' myData is kept on the instance between calls and is created only on the first run.
            ' Its connection settings are therefore overwritten here on every call, before any
            ' query is made.
            If myData Is Nothing Then
                myData = New DataLib
            End If
            ' Apart from DBType, which is the parameter, these values come from members of the
            ' class rather than from the strServerName, strCatalog, strUID and strPassword
            ' parameters. The tables read below therefore come from whatever connection those
            ' members describe.
            myData.Servername = Servername
            myData.Filename = Filename
            myData.DBType = DBType
            myData.Catalog = Catalog
            myData.UID = UID
            myData.Password = Password
            myData.IntegratedSecurity = IntegratedSecurity


            Dim dt As DataTable
            Dim strSQL As String

            Dim strMDI_Resx_Items As String
            Dim strTable As String
            Dim strTemp As String

            Dim AssemblyInfo As String
            Dim CommonFunctionsBas As String
            Dim DataLibVB As String
            Dim WebConfig As String
            Dim SystemMessage As String
            Dim WebStyleSheet As String
            Dim WebDefault As String
            Dim WinAppConfig As String
            Dim WinUIFormListVB As String
            Dim WinUIFormDetailVB As String
            Dim WinUIFormDetailResx As String
            Dim ResourceFile As String
            Dim WinMDIMainVb As String
            Dim WinMDIMainDesigner As String
            Dim WinProjectFile As String
            Dim WebASPX As String
            Dim WebListASPX As String

            Dim WinMDIMainMenuItem As String
            Dim WinMDIMainInitialize As String
            Dim WinMDIMainDeclare As String
            Dim WinMDIMainMenuClick As String
            Dim WinMDIAddMenuitem As String
            ' Late-bound loop counter. It indexes CheckedItems and is also concatenated as text
            ' into each generated menu Index assignment.
            Dim LoopID As Object
            Dim strBusinessObjectCode As String

            ' Key column that Get_Table_KeyName finds in the current table's DataTable. It is
            ' passed to the update, record and entity-ID generators and to every form and page
            ' generator.
            Dim TableKey As DataColumn

            ' Accumulates XML File elements for the project file. Starting as Nothing is harmless
            ' because & treats Nothing as an empty string, so the first append yields a leading
            ' CrLf followed by the element.
            Dim FileList As String

            ' AssemblyInfo.vb is produced only for the WinForms project, and only when a full
            ' project, including the .vbproj, is requested.
            If (boolFull And boolWin) Then
                txtStatus.Text = "Generating Assembly Info...."
                ' DoEvents lets the status label repaint during this long synchronous run. It also
                ' processes any pending user input, so the form can react to clicks while
                ' generation is still in progress.
                Application.DoEvents()
                AssemblyInfo = GetProj_AssemblyInfo(strProjectName, strCompany, strTitle, strAssemblyGUIID)
                WriteToFile(AssemblyInfo, strOutputPath, "AssemblyInfo.vb", boolPrefix, strProjectName, lstResult)

                ' Each group of five appends builds one File element, for example RelPath
                ' AssemblyInfo.vb with SubType Code and BuildAction Compile. Get_Win_Project_File
                ' embeds these elements at the end.
                FileList = FileList & vbCrLf & _
                "                <File"
                FileList = FileList & vbCrLf & _
                "                    RelPath = ""AssemblyInfo.vb"""
                FileList = FileList & vbCrLf & _
                "                    SubType = ""Code"""
                FileList = FileList & vbCrLf & _
                "                    BuildAction = ""Compile"""
                FileList = FileList & vbCrLf & _
                "                />"
            End If

            ' basCommonFunctions.vb is written whenever boolCommonBas and boolWin are both set,
            ' regardless of boolFull. boolCommonBas is also passed on to the list and detail form
            ' generators.
            If (boolCommonBas And boolWin) Then
                txtStatus.Text = "Generating Database Library...."
                Application.DoEvents()
                CommonFunctionsBas = GetWin_CommonBas_Code_Main(strProjectName)
                WriteToFile(CommonFunctionsBas, strOutputPath, "basCommonFunctions.vb", boolPrefix, strProjectName, lstResult)

                FileList = FileList & vbCrLf & _
                "                <File"
                FileList = FileList & vbCrLf & _
                "                    RelPath = ""basCommonFunctions.vb"""
                FileList = FileList & vbCrLf & _
                "                    SubType = ""Code"""
                FileList = FileList & vbCrLf & _
                "                    BuildAction = ""Compile"""
                FileList = FileList & vbCrLf & _
                "                />"
            End If

            ' Appends a trailing backslash for the writes that follow, so C:\Out becomes C:\Out\.
            ' The two writes above received the path exactly as passed in, and the Finally block
            ' sees the modified value.
            If strOutputPath <> "\" Then
                strOutputPath = strOutputPath & "\"
            End If

            If (boolDAL And boolWin) Then
                txtStatus.Text = "Generating Database Library...."
                Application.DoEvents()
                ' The table loop has not run yet, so dt and strTable are still Nothing when
                ' passed here. The library is generated once, not per table. The final argument is
                ' fixed at False.
                DataLibVB = GetDataLib_Code(dt, _
                                            strTable, _
                                            boolConfigFile, _
                                            strServerName, _
                                            strCatalog, _
                                            strUID, _
                                            strPassword, _
                                            strProjectName, _
                                            DBFilename, _
                                            DBType, _
                                            strRunTimeConnection, _
                                            False)
                WriteToFile(DataLibVB, strOutputPath, "DataLib.vb", boolPrefix, strProjectName, lstResult)

                FileList = FileList & vbCrLf & _
                "                <File"
                FileList = FileList & vbCrLf & _
                "                    RelPath = ""DataLib.vb"""
                FileList = FileList & vbCrLf & _
                "                    SubType = ""Code"""
                FileList = FileList & vbCrLf & _
                "                    BuildAction = ""Compile"""
                FileList = FileList & vbCrLf & _
                "                />"
            End If

            ' Web.config, system_msg.aspx and codegen_style.css are produced for any web
            ' generation, even when no table is checked. Their File entries are used only if
            ' boolFull and boolWin also cause a project file to be written.
            If (boolWeb) Then
                txtStatus.Text = "Generating Web Config file...."
                Application.DoEvents()
                WebConfig = GetWeb_Config_File(strServerName, strCatalog, strUID, strPassword, strRunTimeConnection)
                WriteToFile(WebConfig, strOutputPath, "Web.config", boolPrefix, strProjectName, lstResult)

                FileList = FileList & vbCrLf & _
                "                <File"
                FileList = FileList & vbCrLf & _
                "                    RelPath = ""Web.config"""
                ' Config and style files get BuildAction None and no SubType, so the project lists
                ' them without compiling them. The message page below uses Content instead.
                FileList = FileList & vbCrLf & _
                "                    BuildAction = ""None"""
                FileList = FileList & vbCrLf & _
                "                />"
            End If

            If (boolWeb) Then
                txtStatus.Text = "Generating Web System Message file...."
                Application.DoEvents()
                SystemMessage = GetWeb_System_Message_Text()
                WriteToFile(SystemMessage, strOutputPath, "system_msg.aspx", boolPrefix, strProjectName, lstResult)

                FileList = FileList & vbCrLf & _
                "                <File"
                FileList = FileList & vbCrLf & _
                "                    RelPath = ""system_msg.aspx"""
                FileList = FileList & vbCrLf & _
                "                    BuildAction = ""Content"""
                FileList = FileList & vbCrLf & _
                "                />"
            End If

            If (boolWeb) Then
                txtStatus.Text = "Generating Web Style sheet file...."
                Application.DoEvents()
                WebStyleSheet = GetWebUI_Stylesheet()
                WriteToFile(WebStyleSheet, strOutputPath, "codegen_style.css", boolPrefix, strProjectName, lstResult)

                FileList = FileList & vbCrLf & _
                "                <File"
                FileList = FileList & vbCrLf & _
                "                    RelPath = ""codegen_style.css"""
                FileList = FileList & vbCrLf & _
                "                    BuildAction = ""None"""
                FileList = FileList & vbCrLf & _
                "                />"
            End If

            ' app.config is built from the same server, catalog, credential and runtime-connection
            ' arguments as Web.config.
            If (boolWin) Then
                txtStatus.Text = "Generating App Config file...."
                Application.DoEvents()
                WinAppConfig = GetWin_Config_File(strServerName, strCatalog, strUID, strPassword, strRunTimeConnection)
                WriteToFile(WinAppConfig, strOutputPath, "app.config", boolPrefix, strProjectName, lstResult)

                FileList = FileList & vbCrLf & _
                "                <File"
                FileList = FileList & vbCrLf & _
                "                    RelPath = ""app.config"""
                FileList = FileList & vbCrLf & _
                "                    BuildAction = ""None"""
                FileList = FileList & vbCrLf & _
                "                />"
            End If

            ' CheckedItems is zero-based. With nothing checked, the range 0 To -1 runs no
            ' iterations, and only the post-loop files are generated.
            For LoopID = 0 To cboTables.CheckedItems.Count() - 1
                ' VB's And evaluates both sides, so CheckLicense is called even for an empty item.
                ' An item is processed only when it is non-empty and CheckLicense returns True;
                ' otherwise it is skipped and produces no output.
                If Len(cboTables.CheckedItems(LoopID)) > 0 And CheckLicense("", cboTables.CheckedItems(LoopID), "") Then
                    Try
                        strTable = cboTables.CheckedItems(LoopID)
                        ' The brackets quote the name, and any ] inside it is doubled, so a]b
                        ' becomes [a]]b] and names with spaces or brackets stay one identifier.
                        ' TOP 1 limits the fetch to at most one row while still returning every
                        ' column.
                        strSQL = "SELECT TOP 1 * FROM [" & Replace(strTable, "]", "]]") & "]"
                        dt = myData.GetDataTable(strSQL)

                        TableKey = Get_Table_KeyName(dt)

                        ' Trimming happens after the query string was built. The SQL uses the name
                        ' exactly as checked, while every generated identifier, file name and the
                        ' table list use the trimmed form.
                        strTable = strTable.Trim()


                        ' Each generated identifier replaces only spaces with underscores, so
                        ' Order Details gives the menu item myOrder_Details; all other characters
                        ' pass through unchanged. This entry sets that menu item's Modifiers to
                        ' Assembly in the MDI resource file.
                        strMDI_Resx_Items = strMDI_Resx_Items + vbCrLf & _
                        "<data name=" & """my" & Replace(strTable, " ", "_") & ".Modifiers""" & " type=""System.CodeDom.MemberAttributes, System, Version=1.0.3300.0, Culture=neutral, PublicKeyToken=b77a5c561934e089"">"
                        strMDI_Resx_Items = strMDI_Resx_Items + vbCrLf & "   <value>Assembly</value>"
                        strMDI_Resx_Items = strMDI_Resx_Items + vbCrLf & "  </data>"


                        ' The generated click handler opens a new instance of the table's list
                        ' form, for example Order_DetailsList, as an MDI child of the main form.
                        ' It is emitted for every processed table, whatever the value of
                        ' boolMaster.
                        WinMDIMainMenuClick = WinMDIMainMenuClick + vbCrLf & _
                        "    Private Sub my" & Replace(strTable, " ", "_") & "_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles my" & Replace(strTable, " ", "_") & ".Click" & _
                        vbCrLf & "        Dim myForm As New " & Replace(strTable, " ", "_") & "List()" & _
                        vbCrLf & "        myForm.MdiParent = Me" & _
                        vbCrLf & "        myForm.Show()" & _
                        vbCrLf & "    End Sub"

                        WinMDIAddMenuitem = WinMDIAddMenuitem + vbCrLf & "'" & vbCrLf & "'my" & Replace(strTable, " ", "_") & vbCrLf & "'"
                        ' Index takes LoopID, the item's position in the checked list, so skipped
                        ' items leave gaps. If items 0 and 2 are processed but item 1 is not, the
                        ' menu indexes are 0 and 2.
                        WinMDIAddMenuitem = WinMDIAddMenuitem + vbCrLf & "        Me.my" & Replace(strTable, " ", "_") & ".Index = " & LoopID
                        WinMDIAddMenuitem = WinMDIAddMenuitem + vbCrLf & "        Me.my" & Replace(strTable, " ", "_") & ".Text = """ & Replace(strTable, " ", "_") & """"
                        WinMDIAddMenuitem = WinMDIAddMenuitem + vbCrLf & "'"

                        ' These three strings collect, per table, the WithEvents field, its
                        ' construction, and a comma-terminated entry such as Me.myOrders. All
                        ' three are passed to Get_Win_MDI_VB_Code after the loop.
                        WinMDIMainMenuItem = WinMDIMainMenuItem & vbCrLf & "Friend WithEvents my" & Replace(strTable, " ", "_") & " As System.Windows.Forms.MenuItem"
                        WinMDIMainInitialize = WinMDIMainInitialize & vbCrLf & "Me.my" & Replace(strTable, " ", "_") & " = New System.Windows.Forms.MenuItem()"
                        WinMDIMainDeclare = WinMDIMainDeclare & "Me.my" & Replace(strTable, " ", "_") & ","

                        ' The menu fragments above have already been appended at this point. If a
                        ' generator below throws, the table keeps its MDI menu entry but is left
                        ' out of strTableList.
                        If (boolBusinessObjects And boolWin) Then

                            txtStatus.Text = "Generating Business Object for entity " & Replace(strTable, " ", "_") & "...."
                            Application.DoEvents()

                            ' The class is named cls plus the underscored table name. It is
                            ' assembled in a fixed order: imports, header comment, members,
                            ' security functions, insert, update, record fetch and entity ID, then
                            ' End Class. Insert, update and fetch receive DBType, and every part
                            ' after insert receives TableKey.
                            strBusinessObjectCode = "Imports System.Text' For ASCII Encoding " & vbCrLf & _
                            "Imports System.Security.Cryptography ' For SHA1 " & vbCrLf & _
                            "Public Class cls" & Replace(strTable, " ", "_") & _
                            vbCrLf & Get_Module_Comment_Header(strProjectName, "Business Objects") & _
                            vbCrLf & GetMembers(dt, strTable, True) & _
                            vbCrLf & vbCrLf & GetSecurity_Functions() & _
                            vbCrLf & vbCrLf & GetTheInsert(dt, strTable, DBType) & _
                            vbCrLf & vbCrLf & GetTheUpdate(dt, strTable, TableKey, DBType) & _
                            vbCrLf & vbCrLf & GetRecord(dt, strTable, TableKey, DBType) & _
                            vbCrLf & vbCrLf & GetEntityID(dt, strTable, TableKey) & _
                            vbCrLf & "End Class"

                            strTemp = strTemp + vbCrLf + vbCrLf & strBusinessObjectCode

                            ''''' WRITE DB BO CODE ''''''

                            WriteToFile(strBusinessObjectCode, strOutputPath, "cls" & Replace(strTable, " ", "_") & ".vb", _
                                        boolPrefix, strProjectName, lstResult)

                            FileList = FileList & vbCrLf & _
                            "                <File"
                            FileList = FileList & vbCrLf & _
                            "                    RelPath = """ & "cls" & Replace(strTable, " ", "_") & ".vb"""
                            FileList = FileList & vbCrLf & _
                            "                    SubType = ""Code"""
                            FileList = FileList & vbCrLf & _
                            "                    BuildAction = ""Compile"""
                            FileList = FileList & vbCrLf & _
                            "                />"

                        End If
                        ' The list form is written as two files, NameList.resx and NameList.vb.
                        ' Both are registered, and the resx entry is marked DependentUpon the .vb
                        ' so the project nests it under the form.
                        If (boolMaster And boolWin) Then

                            ''''' WIN LISTVIEW CODE ''''''
                            txtStatus.Text = "Generating Resource File for form " & Replace(strTable, " ", "_") & "...."
                            Application.DoEvents()
                            ' Unlike the other generators, GetWin_ListRSX receives the name with
                            ' spaces already replaced rather than strTable itself.
                            ResourceFile = GetWin_ListRSX(dt, Replace(strTable, " ", "_"))
                            strTemp = strTemp + vbCrLf + vbCrLf & ResourceFile

                            WriteToFile(ResourceFile, strOutputPath, Replace(strTable, " ", "_") & "List.resx", boolPrefix, strProjectName, lstResult)

                            FileList = FileList & vbCrLf & _
                            "                <File"
                            FileList = FileList & vbCrLf & _
                            "                    RelPath = """ & Replace(strTable, " ", "_") & "List.vb"""
                            FileList = FileList & vbCrLf & _
                            "                    SubType = ""Code"""
                            FileList = FileList & vbCrLf & _
                            "                    BuildAction = ""Compile"""
                            FileList = FileList & vbCrLf & _
                            "                />"

                            FileList = FileList & vbCrLf & _
                            "                <File"
                            FileList = FileList & vbCrLf & _
                            "                    RelPath = """ & Replace(strTable, " ", "_") & "List.resx"""
                            FileList = FileList & vbCrLf & _
                            "                    DependentUpon = """ & Replace(strTable, " ", "_") & "List.vb"""
                            FileList = FileList & vbCrLf & _
                            "                    BuildAction = ""EmbeddedResource"""
                            FileList = FileList & vbCrLf & _
                            "                />"

                            txtStatus.Text = "Generating User Interface Form for entity " & Replace(strTable, " ", "_") & "...."
                            Application.DoEvents()

                            ' Within this branch boolWin is set, so boolCommonBas tells the
                            ' generator whether basCommonFunctions.vb was written in this same
                            ' run.
                            WinUIFormListVB = GetWin_UIListVB(dt, strTable, boolCommonBas, TableKey)


                            strTemp = strTemp + vbCrLf + vbCrLf & WinUIFormListVB
                            ''''' WRITE DB List FORM CODE ''''''

                            WriteToFile(WinUIFormListVB, strOutputPath, Replace(strTable, " ", "_") & "List.vb", boolPrefix, strProjectName, lstResult)

                        End If
                        ' Detail form: Name.resx is written first, then Name.vb from
                        ' GetWin_UIDetailVB, which also takes the project name. Both are
                        ' registered, with the .resx marked as dependent on the .vb.
                        If (boolDetail And boolWin) Then
                            txtStatus.Text = "Generating User Interface Resource File for entity " & Replace(strTable, " ", "_") & "...."
                            Application.DoEvents()
                            WinUIFormDetailResx = GetWin_UIDetail_VB_RESX(dt, strTable)
                            strTemp = strTemp + vbCrLf + vbCrLf & WinUIFormDetailResx

                            ''''' WRITE DB Detail FORM CODE ''''''
                            WriteToFile(WinUIFormDetailResx, strOutputPath, Replace(strTable, " ", "_") & ".resx", boolPrefix, strProjectName, lstResult)

                            txtStatus.Text = "Generating User Interface Form for entity " & Replace(strTable, " ", "_") & "...."
                            Application.DoEvents()
                            WinUIFormDetailVB = GetWin_UIDetailVB(dt, strTable, boolCommonBas, strProjectName, TableKey)
                            strTemp = strTemp + vbCrLf + vbCrLf & WinUIFormDetailVB
                            ''''' WRITE DB Detail FORM CODE ''''''

                            WriteToFile(WinUIFormDetailVB, strOutputPath, Replace(strTable, " ", "_") & ".vb", boolPrefix, strProjectName, lstResult)

                            FileList = FileList & vbCrLf & _
                            "                <File"
                            FileList = FileList & vbCrLf & _
                            "                    RelPath = """ & Replace(strTable, " ", "_") & ".vb"""
                            FileList = FileList & vbCrLf & _
                            "                    SubType = ""Code"""
                            FileList = FileList & vbCrLf & _
                            "                    BuildAction = ""Compile"""
                            FileList = FileList & vbCrLf & _
                            "                />"

                            FileList = FileList & vbCrLf & _
                            "                <File"
                            FileList = FileList & vbCrLf & _
                            "                    RelPath = """ & Replace(strTable, " ", "_") & ".resx"""
                            FileList = FileList & vbCrLf & _
                            "                    DependentUpon = """ & Replace(strTable, " ", "_") & ".vb"""
                            FileList = FileList & vbCrLf & _
                            "                    BuildAction = ""EmbeddedResource"""
                            FileList = FileList & vbCrLf & _
                            "                />"

                        End If

                        If (boolDetail And boolWeb) Then
                            txtStatus.Text = "Generating User Interface Form for entity " & Replace(strTable, " ", "_") & "...."
                            Application.DoEvents()
                            ' When boolWebSeparate is False, one call in mode All yields a single
                            ' Name.aspx. When it is True, the same generator runs twice: mode HTML
                            ' for Name.aspx and mode Code for the code-behind Name.aspx.vb.
                            If boolWebSeparate = False Then
                                'just current form
                                WebASPX = GetWebUI_ASPX_HTML(dt, _
                                                            TableKey, _
                                                            strTable, _
                                                            strServerName, _
                                                            strCatalog, _
                                                            strUID, _
                                                            strPassword, _
                                                            "All", _
                                                            strProjectName, _
                                                            DBFilename, _
                                                            DBType, _
                                                            strRunTimeConnection)
                                strTemp = strTemp + vbCrLf + vbCrLf & WebASPX

                                ''''' WRITE DB List FORM CODE ''''''

                                WriteToFile(WebASPX, strOutputPath, Replace(strTable, " ", "_") & ".aspx", boolPrefix, strProjectName, lstResult)

                            Else
                                'the html
                                WebASPX = GetWebUI_ASPX_HTML(dt, _
                                                            TableKey, _
                                                            strTable, _
                                                            strServerName, _
                                                            strCatalog, _
                                                            strUID, _
                                                            strPassword, _
                                                            "HTML", _
                                                            strProjectName, _
                                                            DBFilename, _
                                                            DBType, _
                                                            strRunTimeConnection)
                                strTemp = strTemp + vbCrLf + vbCrLf & WebASPX

                                ''''' WRITE DB List FORM CODE ''''''

                                WriteToFile(WebASPX, strOutputPath, Replace(strTable, " ", "_") & ".aspx", boolPrefix, strProjectName, lstResult)


                                'the code
                                WebASPX = GetWebUI_ASPX_HTML(dt, _
                                                            TableKey, _
                                                            strTable, _
                                                            strServerName, _
                                                            strCatalog, _
                                                            strUID, _
                                                            strPassword, _
                                                            "Code", _
                                                            strProjectName, _
                                                            DBFilename, _
                                                            DBType, _
                                                            strRunTimeConnection)

                                strTemp = strTemp + vbCrLf + vbCrLf & WebASPX

                                ''''' WRITE DB List FORM CODE ''''''

                                WriteToFile(WebASPX, strOutputPath, Replace(strTable, " ", "_") & ".aspx.vb", boolPrefix, strProjectName, lstResult)
                            End If


                            FileList = FileList & vbCrLf & _
                            "                <File"
                            FileList = FileList & vbCrLf & _
                            "                    RelPath = """ & Replace(strTable, " ", "_") & ".aspx"""
                            FileList = FileList & vbCrLf & _
                            "                    SubType = ""Content"""
                            FileList = FileList & vbCrLf & _
                            "                    BuildAction = ""Content"""
                            FileList = FileList & vbCrLf & _
                            "                />"

                            ' The code-behind entry uses Compile and DependentUpon the .aspx,
                            ' matching the two-file output written above. It is added only in
                            ' separate mode, so the single-file case lists just the page.
                            If boolWebSeparate = True Then

                                FileList = FileList & vbCrLf & _
                               "                <File"
                                FileList = FileList & vbCrLf & _
                                "                    RelPath = """ & Replace(strTable, " ", "_") & ".aspx.vb"""
                                FileList = FileList & vbCrLf & _
                                "                    DependentUpon = """ & Replace(strTable, " ", "_") & ".aspx"""
                                FileList = FileList & vbCrLf & _
                                "                    BuildAction = ""Compile"""
                                FileList = FileList & vbCrLf & _
                                "                />"
                            End If
                        End If

                        ' List pages mirror the detail pages but put _list in their file names,
                        ' for example Orders_list.aspx and Orders_list.aspx.vb.
                        ' GetWebUI_List_ASPX_All takes no DBType argument.
                        If (boolMaster And boolWeb) Then
                            txtStatus.Text = "Generating User Interface Form for entity " & Replace(strTable, " ", "_") & "...."
                            Application.DoEvents()

                            If boolWebSeparate = False Then
                                'just one page
                                WebListASPX = GetWebUI_List_ASPX_All(dt, _
                                                                                TableKey, _
                                                                                strTable, _
                                                                                strServerName, _
                                                                                strCatalog, _
                                                                                strUID, _
                                                                                strPassword, _
                                                                                "All", _
                                                                                strProjectName, _
                                                                                DBFilename, _
                                                                                strRunTimeConnection)

                                strTemp = strTemp + vbCrLf + vbCrLf & WebListASPX
                                WriteToFile(WebListASPX, strOutputPath, Replace(strTable, " ", "_") & "_list.aspx", boolPrefix, strProjectName, lstResult)
                            Else
                                'the html
                                WebListASPX = GetWebUI_List_ASPX_All(dt, _
                                                                                TableKey, _
                                                                                strTable, _
                                                                                strServerName, _
                                                                                strCatalog, _
                                                                                strUID, _
                                                                                strPassword, _
                                                                                "HTML", _
                                                                                strProjectName, _
                                                                                DBFilename, _
                                                                                strRunTimeConnection)

                                strTemp = strTemp + vbCrLf + vbCrLf & WebListASPX
                                WriteToFile(WebListASPX, strOutputPath, Replace(strTable, " ", "_") & "_list.aspx", boolPrefix, strProjectName, lstResult)
                                'the code
                                WebListASPX = GetWebUI_List_ASPX_All(dt, _
                                                                                TableKey, _
                                                                                strTable, _
                                                                                strServerName, _
                                                                                strCatalog, _
                                                                                strUID, _
                                                                                strPassword, _
                                                                                "Code", _
                                                                                strProjectName, _
                                                                                DBFilename, _
                                                                                strRunTimeConnection)
                                strTemp = strTemp + vbCrLf + vbCrLf & WebListASPX
                                WriteToFile(WebListASPX, strOutputPath, Replace(strTable, " ", "_") & "_list.aspx.vb", boolPrefix, strProjectName, lstResult)

                            End If


                            FileList = FileList & vbCrLf & _
                            "                <File"
                            FileList = FileList & vbCrLf & _
                            "                    RelPath = """ & Replace(strTable, " ", "_") & "_list.aspx"""
                            FileList = FileList & vbCrLf & _
                            "                    SubType = ""Content"""
                            FileList = FileList & vbCrLf & _
                            "                    BuildAction = ""Content"""
                            FileList = FileList & vbCrLf & _
                            "                />"

                            If boolWebSeparate = True Then

                                FileList = FileList & vbCrLf & _
                               "                <File"
                                FileList = FileList & vbCrLf & _
                                "                    RelPath = """ & Replace(strTable, " ", "_") & "_list.aspx.vb"""
                                FileList = FileList & vbCrLf & _
                                "                    DependentUpon = """ & Replace(strTable, " ", "_") & "_list.aspx"""
                                FileList = FileList & vbCrLf & _
                                "                    BuildAction = ""Compile"""
                                FileList = FileList & vbCrLf & _
                                "                />"
                            End If
                        End If

                        ' Reached only when every step for this table succeeded. Each name is
                        ' @-terminated, so Orders then Customers gives Orders@Customers@, and the
                        ' result feeds default.aspx and SetUsage.
                        strTableList = strTableList & strTable & "@"

                    Catch ex As Exception
                        ' A per-table failure is reported, and the loop moves on to the next
                        ' checked item. Files already written for the failed table remain on disk,
                        ' and any FileList entries added before the failure stay in the project
                        ' list.
                        ShowError(ex, "GenerateCode-LoadTables")
                    End Try

                End If

            Next


            ' Runs after the loop because the MDI form needs every menu fragment. If no table was
            ' processed, the fragment strings are still Nothing when they are passed.
            If (boolFull And boolWin) Then

                ''''' WRITE MDI Main
                txtStatus.Text = "Generating MDI Main file...."
                Application.DoEvents()
                WinMDIMainVb = Get_Win_MDI_VB_Code(strProjectName, _
                                                    WinMDIAddMenuitem, _
                                                    WinMDIMainMenuClick, _
                                                    WinMDIMainMenuItem, _
                                                    WinMDIMainInitialize, _
                                                    WinMDIMainDeclare)
                WriteToFile(WinMDIMainVb, strOutputPath, "MDIForm.vb", boolPrefix, strProjectName, lstResult)

                ' The resource file gets one Modifiers entry per menu item, collected in
                ' strMDI_Resx_Items.
                WinMDIMainDesigner = Get_Win_MDI_Code_RESX(strProjectName, strMDI_Resx_Items)
                WriteToFile(WinMDIMainDesigner, strOutputPath, "MDIForm.resx", boolPrefix, strProjectName, lstResult)

                ' Only MDIForm.vb is registered here; MDIForm.resx is written but gets no File
                ' entry of its own.
                FileList = FileList & vbCrLf & _
                "                <File"
                FileList = FileList & vbCrLf & _
                "                    RelPath = ""MDIForm.vb"""
                FileList = FileList & vbCrLf & _
                "                    SubType = ""Code"""
                FileList = FileList & vbCrLf & _
                "                    BuildAction = ""Compile"""
                FileList = FileList & vbCrLf & _
                "                />"

            End If

            If (boolWeb) Then
                ''''' WRITE Web Default.htm Page
                txtStatus.Text = "Generating Default.aspx file...."
                Application.DoEvents()
                ' default.aspx is built from the @-separated table list, so it covers only tables
                ' that completed without error. It is not added to FileList.
                WebDefault = GetWebUI_Default_htm(strTableList)
                WriteToFile(WebDefault, strOutputPath, "default.aspx", boolPrefix, strProjectName, lstResult)
            End If

            ' The project file is written last so that FileList holds every entry gathered above,
            ' including the web files when boolWeb is also set. MDIForm is passed as the form name
            ' argument.
            If (boolFull And boolWin) Then

                ''''' WRITE PROJECT FILE ''''''
                txtStatus.Text = "Generating Project file...."
                Application.DoEvents()

                WinProjectFile = Get_Win_Project_File(strProjectName, FileList, strGUIID, "MDIForm")
                WriteToFile(WinProjectFile, strOutputPath, strProjectName & ".vbproj", boolPrefix, strProjectName, lstResult)
                ''' END WRITE PROJECT FILE '''

            End If
            ' Reached even when tables failed inside the loop, because those exceptions never
            ' reach the outer Catch.
            GenerateCode = True

            ' Exit Try leaves the Try block without entering Catch, and the Finally block still
            ' runs.
            Exit Try

        Catch ex As Exception
            ' An exception raised outside the per-table handler, for example from a shared-file
            ' generator or WriteToFile, stops all remaining steps. Files written before it stay on
            ' disk.
            ShowError(ex, "GenerateCode")

            txtStatus.Text = "The Code Genetor had errors: " & ex.Message
            GenerateCode = False

        Finally
            ' Runs on both success and failure. The ListBox items are copied into an array and
            ' joined with CrLf, and a connection string such as server=S;initial catalog=C;user
            ' id=U;password=P; is built from the parameters. Both go to SetUsage together with the
            ' table list and the final output path.
            SetUsage(strTableList, strProjectName, strOutputPath, Join(New ArrayList(lstResult.Items).ToArray(), vbCrLf), "server=" & strServerName & ";initial catalog=" & strCatalog & ";user id=" & strUID & ";password=" & strPassword & ";")
        End Try


    End Function

End Class
