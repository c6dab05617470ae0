' Generates the Visual Basic source of a Windows Forms list screen for one database table and
' returns it as a single string. GetWin_UIListVB appends each line of output to its own return
' value, joined with vbCrLf, in the order the class needs: designer region, optional shared helper
' code, key fields, event handlers, then End Class. The table name drives every identifier, with
' spaces turned into underscores, while the SQL text keeps the raw name inside square brackets.
' The primary-key column supplies the key name, its type name, and the choice of how the detail
' handler converts the selected row's Tag. Option Compare Text makes the type-name comparisons in
' this file ignore case.
Option Compare Text
Option Explicit On 
Option Strict On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Microsoft.VisualBasic

Imports VB = Microsoft.VisualBasic


Partial Public Class CodeGen


#Region " Win_UIList.vb "

    ''' <summary>
    ''' Returns the full source of a form class named after strTName with spaces replaced by
    ''' underscores plus List; for example, table "Order Details" gives class Order_DetailsList and
    ''' list view lvwOrder_Details. myTable is read only to build the SELECT field list.
    ''' colPrimaryKey must be set, because its name and type are written straight into the output.
    ''' boolCommonbas True leaves out the helper code block.
    ''' </summary>
    Public Function GetWin_UIListVB(ByVal myTable As DataTable, ByVal strTName As String, ByVal boolCommonbas As Boolean, ByVal colPrimaryKey As DataColumn) As String

        ' If any step throws, the Catch at the end reports it and the function returns whatever
        ' text had been built so far, so a caller can receive a truncated class with no End Class.
        Try
            ' The function name doubles as the accumulator: every following line reads it back,
            ' appends vbCrLf and one line of output, and stores the result. Strings are immutable,
            ' so each append copies all the text built so far.
            GetWin_UIListVB = "Public Class " & Replace(strTName, " ", "_") & "List"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Inherits System.Windows.Forms.Form"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            ' The emitted region follows the layout of designer-written code: each control
            ' declared WithEvents below is created in InitializeComponent, and the Handles clauses
            ' emitted later bind to those fields, so renaming a control means changing all three
            ' places.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "#Region "" CodeGen.NET RAD Tool generated code """
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Public Sub New()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        MyBase.New()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        'This call is required by the Windows Form Designer."
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        InitializeComponent()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        'Add any initialization after the InitializeComponent() call"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    End Sub"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    'Form overrides dispose to clean up the component list."
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        If disposing Then"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            If Not (components Is Nothing) Then"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "                components.Dispose()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            End If"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        End If"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        MyBase.Dispose(disposing)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    End Sub"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    'Required by the Windows Form Designer"
            ' components is the container that the emitted Dispose empties; ImageList1 is the only
            ' object constructed with it, while the controls are disposed through the form's
            ' Controls tree.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Private components As System.ComponentModel.IContainer"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    'NOTE: The following procedure is required by the Windows Form Designer"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    'It can be modified using the Windows Form Designer.  "
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    'Do not modify it using the code editor."
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Friend WithEvents cmdClose As System.Windows.Forms.Button"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Friend WithEvents cmdDelete As System.Windows.Forms.Button"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Friend WithEvents cmdNew As System.Windows.Forms.Button"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Friend WithEvents lblTotal As System.Windows.Forms.Label"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Friend WithEvents cmdDetail As System.Windows.Forms.Button"
            ' The list view's field name is lvw plus the underscored table name, and the same
            ' expression is rebuilt at every reference below, so changing how the name is formed
            ' means changing each occurrence.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Friend WithEvents lvw" & Replace(strTName, " ", "_") & " As System.Windows.Forms.ListView"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Friend WithEvents cmdRefresh As System.Windows.Forms.Button"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.components = New System.ComponentModel.Container()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabControl1 = New System.Windows.Forms.TabControl()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabPage1 = New System.Windows.Forms.TabPage()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdRefresh = New System.Windows.Forms.Button()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lvw" & Replace(strTName, " ", "_") & " = New System.Windows.Forms.ListView()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdDetail = New System.Windows.Forms.Button()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lblTotal = New System.Windows.Forms.Label()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdClose = New System.Windows.Forms.Button()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdDelete = New System.Windows.Forms.Button()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdNew = New System.Windows.Forms.Button()"
            ' ImageList1 is later passed to LoadListView in the generated LoadMainListView;
            ' constructing it with Me.components ties its disposal to the Dispose override above.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)"
            ' Layout is suspended on the tab control, the tab page and the form before any
            ' property is set, and resumed in the same sequence at the end of InitializeComponent,
            ' so these three calls must stay paired with the three ResumeLayout lines emitted
            ' there.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabControl1.SuspendLayout()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabPage1.SuspendLayout()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.SuspendLayout()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        'TabControl1"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            ' The geometry fits together: the tab control sits at (8, 4) and is 552 by 380, and
            ' the form's client area emitted later is 568 by 393, leaving 8 pixels on each side (8
            ' + 552 + 8 = 568) and 9 below (4 + 380 + 9 = 393). The tab page starts 25 pixels down
            ' and is 355 high, and 25 + 355 = 380 fills the tab control.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabControl1.Location = New System.Drawing.Point(8, 4)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabControl1.Name = ""TabControl1"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabControl1.SelectedIndex = 0"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabControl1.Size = New System.Drawing.Size(552, 380)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabControl1.TabIndex = 0"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1})"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        'TabPage1"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            ' All seven working controls are children of the single tab page; only TabControl1 is
            ' added to the form itself.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdRefresh, Me.lvw" & Replace(strTName, " ", "_") & ", Me.cmdDetail, Me.lblTotal, Me.cmdClose, Me.cmdDelete, Me.cmdNew})"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabPage1.Location = New System.Drawing.Point(0, 25)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabPage1.Name = ""TabPage1"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabPage1.Size = New System.Drawing.Size(552, 355)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabPage1.TabIndex = 3"
            ' The tab caption is the underscored name, a space and List, whereas the form's Name
            ' and Text emitted later have no space before List.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabPage1.Text = """ & Replace(strTName, " ", "_") & " List"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        'cmdRefresh"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            ' The buttons form a row at y = 8, each 56 wide and 60 apart: Refresh at 248, Detail
            ' 308, New 368, Delete 428, Close 488. Close therefore ends at 544, the same right
            ' edge as the list view (8 + 536 = 544), so moving one button means shifting the
            ' others to keep the 4-pixel gaps.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdRefresh.Location = New System.Drawing.Point(248, 8)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdRefresh.Name = ""cmdRefresh"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdRefresh.Size = New System.Drawing.Size(56, 24)"
            ' TabIndex values count down from 16 for Refresh to 10 for New, with the list view at
            ' 15, so keyboard tab order follows these numbers and not the order of the AddRange
            ' call.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdRefresh.TabIndex = 16"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdRefresh.Text = ""&Refresh"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        'lvw" & Replace(strTName, " ", "_") & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lvw" & Replace(strTName, " ", "_") & ".AllowColumnReorder = True"
            ' Check boxes are shown on each row; the whole list view is handed to
            ' ListView_DeleteEntity, which decides which rows the delete acts on.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lvw" & Replace(strTName, " ", "_") & ".CheckBoxes = True"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lvw" & Replace(strTName, " ", "_") & ".FullRowSelect = True"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lvw" & Replace(strTName, " ", "_") & ".GridLines = True"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lvw" & Replace(strTName, " ", "_") & ".Location = New System.Drawing.Point(8, 36)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lvw" & Replace(strTName, " ", "_") & ".Name = ""lvw" & strTName & """"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lvw" & Replace(strTName, " ", "_") & ".Size = New System.Drawing.Size(536, 312)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lvw" & Replace(strTName, " ", "_") & ".Sorting = System.Windows.Forms.SortOrder.Ascending"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lvw" & Replace(strTName, " ", "_") & ".TabIndex = 15"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lvw" & Replace(strTName, " ", "_") & ".View = System.Windows.Forms.View.Details"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        'cmdDetail"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdDetail.Location = New System.Drawing.Point(308, 8)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdDetail.Name = ""cmdDetail"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdDetail.Size = New System.Drawing.Size(56, 24)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdDetail.TabIndex = 14"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdDetail.Text = ""&Detail"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        'lblTotal"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lblTotal.Location = New System.Drawing.Point(32, 16)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lblTotal.Name = ""lblTotal"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lblTotal.Size = New System.Drawing.Size(104, 16)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lblTotal.TabIndex = 13"
            ' The label starts at 0 record(s) and is overwritten by LoadMainListView with the
            ' result of the count query.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lblTotal.Text = ""0 record(s)"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopCenter"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        'cmdClose"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdClose.Location = New System.Drawing.Point(488, 8)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdClose.Name = ""cmdClose"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdClose.Size = New System.Drawing.Size(56, 24)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdClose.TabIndex = 12"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdClose.Text = ""&Close"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        'cmdDelete"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdDelete.Location = New System.Drawing.Point(428, 8)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdDelete.Name = ""cmdDelete"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.Yes"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdDelete.Size = New System.Drawing.Size(56, 24)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdDelete.TabIndex = 11"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdDelete.Text = ""De&lete"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        'cmdNew"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdNew.Location = New System.Drawing.Point(368, 8)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdNew.Name = ""cmdNew"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdNew.Size = New System.Drawing.Size(56, 24)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdNew.TabIndex = 10"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.cmdNew.Text = ""&New"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        'ImageList1"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            ' ImageList1 holds 16 by 16 images at 8-bit depth; the generated code adds no images
            ' to it and only passes it to LoadListView.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '" & Replace(strTName, " ", "_") & "List"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        '"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.ClientSize = New System.Drawing.Size(568, 393)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1})"
            ' MaximizeBox is off, and since every control position above is a fixed number with no
            ' anchoring, the layout only fits at the emitted client size.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.MaximizeBox = False"
            ' The form font is Verdana 11 bold measured in GraphicsUnit.World; child controls
            ' inherit it because none of them sets its own Font.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.Font = New System.Drawing.Font(""Verdana"", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.Name = """ & Replace(strTName, " ", "_") & "List"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.Text = """ & Replace(strTName, " ", "_") & "List"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabControl1.ResumeLayout(False)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.TabPage1.ResumeLayout(False)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.ResumeLayout(False)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    End Sub"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "#End Region"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    "

            ' With boolCommonbas False the block from GetWin_CommonBas_Code is spliced in here,
            ' inside the class after the designer region. The handlers below call
            ' ListView_DeleteEntity, LoadListView, UIErrorMessage and DataLib, none of which this
            ' function declares, so with True they have to be reachable from elsewhere in the
            ' generated project. Generating several forms with False repeats the block in each
            ' class.
            If boolCommonbas = False Then
                GetWin_UIListVB = GetWin_UIListVB & vbCrLf & GetWin_CommonBas_Code()
            End If

            ' This is the first read of colPrimaryKey; if it is Nothing, the exception lands in
            ' the outer Catch and the returned text stops just before this field. The key's column
            ' name and its .NET type name, such as Int32 or Guid, become string literals passed
            ' later to the delete and load helpers.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Public strKeyName As String = """ & colPrimaryKey.ColumnName & """"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Public strKeyType As String = """ & colPrimaryKey.DataType.Name & """"
            ' strEntity keeps the raw table name, spaces included, wrapped in square brackets for
            ' use as a SQL identifier, for example [Order Details].
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Public strEntity As String = ""[" & strTName & "]"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Public Property KeyName() As String"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Get"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            Return strKeyName"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        End Get"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Set(ByVal Value As String)"
            ' The emitted setter ignores empty strings, so KeyName keeps the generated default
            ' unless given a non-empty value. Only the key name has a property; strKeyType and
            ' strEntity are reached through their public fields.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            If Len(Value) > 0 Then strKeyName = Value"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        End Set"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    End Property"
            ' Load does nothing but the first fill of the list; Refresh and a successful delete
            ' call the same LoadMainListView, so all three paths show the same query results.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Private Sub " & Replace(strTName, " ", "_") & "List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        LoadMainListView()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    End Sub"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Me.Close()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    End Sub"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Try"
            ' The Yes/No prompt comes first and No skips the delete entirely; the list is reloaded
            ' only when ListView_DeleteEntity returns True, otherwise the rows already on screen
            ' stay.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            If MsgBox(""Delete selected record (s) are you sure?"", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "                If ListView_DeleteEntity(lvw" & Replace(strTName, " ", "_") & ", Me, strKeyName, strEntity,strKeyType) Then LoadMainListView()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            End If"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Catch ex As Exception"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            UIErrorMessage(Me, ex, """ & strTName & "List_Load"")"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Finally"
            ' Resetting the cursor in Finally runs on both the normal and the error path of the
            ' handler.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            Cursor.Current = Cursors.Default"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        End Try"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    End Sub"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Try"
            ' New opens a form whose class name is the underscored table name, so the generated
            ' project must also contain that form; unlike the detail path, it is shown without
            ' setting KeyValue or MdiParent.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            Dim myForm As New " & Replace(strTName, " ", "_") & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            myForm.Show()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Catch ex As Exception"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            UIErrorMessage(Me, ex, """ & strTName & "List_cmdNew_Click"")"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Finally"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            Cursor.Current = Cursors.Default"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        End Try"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    End Sub"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Sub LoadMainListView()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Try"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            Dim strSQL As String"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            Dim myDB As New DataLib()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            Dim myDT As DataTable"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            ' The wait cursor is set before the two database queries and restored in Finally, so
            ' it is cleared even if either query throws.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            Cursor.Current = Cursors.WaitCursor"
            ' The key column is selected first, followed by the field list from
            ' Get_SQL_ListView_Fields_Exclude_Starting_w_PK. The table name keeps its spaces here
            ' because the square brackets quote it for SQL Server. For example, key "ID" on table
            ' "Order Details" gives "select [ID],<fields> from [Order Details]".
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            strSQL = ""select [" & colPrimaryKey.ColumnName & "]," & Get_SQL_ListView_Fields_Exclude_Starting_w_PK(myTable, colPrimaryKey) & " from [" & strTName & "]"""
            ' LoadListView receives the list view, the SQL, the image list and the key name, with
            ' three optional parameters left at their defaults; the key column arrives first in
            ' every row because of the SELECT built above.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            LoadListView(lvw" & Replace(strTName, " ", "_") & ", strSQL, ImageList1, , , , strKeyName)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            ' The record count is a separate query over the whole table, so it counts all rows
            ' independently of what LoadListView displays.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            strSQL = ""select count(*) as total from [" & strTName & "]"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            myDT = myDB.GetDataTable(strSQL)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            ' The SQL alias is total but the row is read with Total; DataTable column lookup by
            ' name falls back to a case-insensitive match, so both reach the same column. Rows(0)
            ' always exists because count(*) without GROUP BY returns exactly one row.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            lblTotal.Text = myDT.Rows(0)(""Total"") & "" record(s)"""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            myDT = Nothing"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Catch ex As Exception"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            UIErrorMessage(Me, ex, """ & strTName & "List_Load"")"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Finally"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            Cursor.Current = Cursors.Default"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        End Try"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    End Sub"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Try"
            ' With no selection the handler only shows a message; otherwise it opens the detail
            ' form for SelectedItems(0), so with several rows selected only the first is used.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            If lvw" & Replace(strTName, " ", "_") & ".SelectedItems.Count < 1 Then"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "                MsgBox(""Please select a record to view!"", MsgBoxStyle.Critical, Me.Text)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            Else"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "                Dim my" & Replace(strTName, " ", "_") & " As New " & Replace(strTName, " ", "_")
            ' The detail form takes this form's MdiParent, so inside an MDI container it opens in
            ' the same container; when MdiParent is Nothing it stays a top-level window.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "                my" & Replace(strTName, " ", "_") & ".MdiParent = MdiParent"
            ' The generated conversion depends on the key type name. Names in this list, among
            ' them String, Guid, Char and DateTime, pass the Tag object through unchanged; every
            ' other type gets CLng. Option Compare Text makes these comparisons ignore case, so
            ' datetime and Datetime match the same names and both match DateTime. For an Int32 key
            ' on table Orders the output is KeyValue = clng(lvwOrders.SelectedItems(0).Tag); for a
            ' Guid key it is KeyValue = lvwOrders.SelectedItems(0).Tag.
            If colPrimaryKey.DataType.Name = "String" Or colPrimaryKey.DataType.Name = "Text" Or colPrimaryKey.DataType.Name = "Memo" Or colPrimaryKey.DataType.Name = "HyperLink" Or colPrimaryKey.DataType.Name = "Guid" Or colPrimaryKey.DataType.Name = "Char" Or colPrimaryKey.DataType.Name = "datetime" Or colPrimaryKey.DataType.Name = "Date/Time" Or colPrimaryKey.DataType.Name = "Date" Or colPrimaryKey.DataType.Name = "Time" Or colPrimaryKey.DataType.Name = "Datetime" Then
                GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "                  my" & Replace(strTName, " ", "_") & ".KeyValue = lvw" & Replace(strTName, " ", "_") & ".SelectedItems(0).Tag"
            Else
                ' Every non-text key type, including Decimal or Double, goes through CLng, which
                ' rounds fractional values and raises an overflow at run time for values outside
                ' the Long range.
                GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "                  my" & Replace(strTName, " ", "_") & ".KeyValue = clng(lvw" & Replace(strTName, " ", "_") & ".SelectedItems(0).Tag)"

            End If
            ' Show is non-modal and nothing here reacts to the detail form closing, so edits made
            ' there appear in the list only after Refresh.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "              my" & Replace(strTName, " ", "_") & ".Show()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            End If"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Catch ex As Exception"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            UIErrorMessage(Me, ex, """ & Replace(strTName, " ", "_") & "List_cmdDetail_Click"")"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        Finally"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "            Cursor.Current = Cursors.Default"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        End Try"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    End Sub"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            ' The emitted Finalize override only forwards to the base finalizer.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Protected Overrides Sub Finalize()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        MyBase.Finalize()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    End Sub"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            ' Double-clicking a row runs the same path as the Detail button, passing Me as sender
            ' and Nothing as the arguments; cmdDetail_Click reads neither.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Private Sub lvw" & Replace(strTName, " ", "_") & "_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvw" & Replace(strTName, " ", "_") & ".DoubleClick"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        cmdDetail_Click(Me, Nothing)"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    End Sub"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "        LoadMainListView()"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "    End Sub"
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & ""
            ' End Class is the last line appended; a string ending here means the whole class text
            ' was built without an exception.
            GetWin_UIListVB = GetWin_UIListVB & vbCrLf & "End Class"


        Catch ex As Exception
            ' ShowError reports the failure and the function then returns the partial text held in
            ' GetWin_UIListVB; callers get no separate failure flag, only the shorter string.
            ShowError(ex, "GetWin_UIListVB")
        End Try
    End Function

#End Region

End Class
