' Builds, as one string, the Visual Basic source of a Windows Forms detail and data-entry form for
' one table. GetWin_UIDetailVB walks the table's columns several times: it declares, creates,
' groups, positions and binds one label plus one CheckBox or TextBox per column. Fixed text around
' those loops supplies the tab page, the List, Save, New, Delete and Close buttons, the KeyValue
' property and the event handlers. Columns typed Image, Binary or Byte[] get no controls. Option
' Compare Text makes every type-name test here case-insensitive, so "datetime" and "DateTime"
' match alike.
Option Compare Text
Imports System.Data
Imports System.Runtime.CompilerServices
Partial Public Class CodeGen
 
#Region " Visual Basic.net Windows UI "
    ''' <summary>
    ''' Returns the whole form source for myTable. strTName names both the class and the entity, and
    ''' strProj only feeds the header comment. When boolCommonbas is False, the common routines are
    ''' appended inside the class. colPrimaryKey decides the key literals, the type of KeyValue and
    ''' the key write-back in Save. Spaces in table and column names become underscores wherever
    ''' they form identifiers, so "Order Items" yields class Order_Items and column "First Name"
    ''' yields txtFirst_Name. On any exception, ShowError is called and whatever text was built so
    ''' far is returned, which is Nothing if the failure came before the first assignment.
    ''' </summary>
    Function GetWin_UIDetailVB(ByVal myTable As DataTable, ByVal strTName As String, ByVal boolCommonbas As Boolean, _
                               ByVal strProj As String, ByVal colPrimaryKey As DataColumn) As String
        Dim mystring As String
        Try
            ' The output starts with the class line, so the header comment from
            ' Get_Module_Comment_Header lands inside the generated class, directly after it.
            mystring = "Public Class " & Replace(strTName, " ", "_") & ""
            mystring += vbCrLf + Get_Module_Comment_Header(strProj, "Detail/Data Entry Form for entity: " & Replace(strTName, " ", "_"))
            mystring += vbCrLf + "    Inherits System.Windows.Forms.Form"
            mystring += vbCrLf
            ' The form holds one entity object whose type is "cls" plus the underscored table
            ' name. The KeyValue setter replaces it, Bind_Controls passes it to SetFieldBindings,
            ' and Save calls its UpdateRecord or InsertRecord.
            mystring += vbCrLf + "    Public my" & Replace(strTName, " ", "_") & " As New cls" & Replace(strTName, " ", "_") & "()"
            ' The current key is always held as text, whatever the key column's type. Save treats
            ' an empty or unset value as a new record.
            mystring += vbCrLf + "    Private strKeyValue As String"
            ' The key column name and its .NET type name (for example Int32 or String) are written
            ' as literals. The Delete handler passes them, with strEntity, to
            ' FormDetail_DeleteEntity.
            mystring += vbCrLf + "    Public strKeyName As String = """ & colPrimaryKey.ColumnName & """"
            mystring += vbCrLf + "    Public strKeyType As String = """ & colPrimaryKey.DataType.Name & """"
            ' strEntity keeps the raw table name, spaces included, inside square brackets, for
            ' example "[Order Items]". The class and control identifiers use underscores instead.
            mystring += vbCrLf + "    Public strEntity As String = ""[" & strTName & "]"""
            mystring += vbCrLf + "#Region "" CodeGen.NET RAD Tool generated code """
            mystring += vbCrLf + "    Public Sub New()"
            mystring += vbCrLf + "        MyBase.New()"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "        'This call is required by the Windows Form Designer."
            mystring += vbCrLf + "        InitializeComponent()"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "        'Add any initialization after the InitializeComponent() call"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "    End Sub"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "    'Form overrides dispose to clean up the component list."
            mystring += vbCrLf + "    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)"
            mystring += vbCrLf + "        If disposing Then"
            mystring += vbCrLf + "            If Not (components Is Nothing) Then"
            mystring += vbCrLf + "                components.Dispose()"
            mystring += vbCrLf + "            End If"
            mystring += vbCrLf + "        End If"
            mystring += vbCrLf + "        MyBase.Dispose(disposing)"
            mystring += vbCrLf + "    End Sub"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "    'Required by the Windows Form Designer"
            mystring += vbCrLf + "    Private components As System.ComponentModel.IContainer"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "    'NOTE: The following procedure is required by the Windows Form Designer"
            mystring += vbCrLf + "    'It can be modified using the Windows Form Designer.  "
            mystring += vbCrLf + "    'Do not modify it using the code editor."
            ' These fixed controls are declared for every table, whatever its columns. The
            ' per-column fields follow.
            mystring += vbCrLf + "    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl"
            mystring += vbCrLf + "    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage"
            mystring += vbCrLf + "    Friend WithEvents cmdSave As System.Windows.Forms.Button"
            mystring += vbCrLf + "    Friend WithEvents cmdNew As System.Windows.Forms.Button"
            mystring += vbCrLf + "    Friend WithEvents cmdDelete As System.Windows.Forms.Button"
            mystring += vbCrLf + "    Friend WithEvents cmdClose As System.Windows.Forms.Button"
            mystring += vbCrLf + "    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox"
            mystring += vbCrLf + "    Friend WithEvents cmdAll As System.Windows.Forms.Button"
            ' The declaration loop, the creation loop, the GroupBox1 list and the property loop
            ' must apply the same type tests. A column that gets a field here must also get a New,
            ' an entry in AddRange and its properties. A column skipped here must be skipped
            ' everywhere, or the generated form refers to fields that do not exist.
            Dim col As DataColumn
            For Each col In myTable.Columns
                ' Boolean or Bit columns get a CheckBox with a label. The comparison ignores case
                ' because of Option Compare Text.
                If col.DataType.Name = "Boolean" Or col.DataType.Name = "Bit" Then
                    mystring += vbCrLf + "    Friend WithEvents chk" & Replace(col.ColumnName, " ", "_") & " As System.Windows.Forms.CheckBox"
                    mystring += vbCrLf + "    Friend WithEvents lbl" & Replace(col.ColumnName, " ", "_") & " As System.Windows.Forms.Label"
                Else
                    ' Image, Binary and Byte[] columns land in the empty branch and get no field
                    ' at all. Every remaining type gets a TextBox with a label.
                    If (col.DataType.Name = "Image") Or (col.DataType.Name = "Binary") Or (col.DataType.Name = "Byte[]") Or (col.DataType.Name = "Bit") Then
                    Else
                        mystring += vbCrLf + "    Friend WithEvents txt" & Replace(col.ColumnName, " ", "_") & " As System.Windows.Forms.TextBox"
                        mystring += vbCrLf + "    Friend WithEvents lbl" & Replace(col.ColumnName, " ", "_") & " As System.Windows.Forms.Label"
                    End If
                End If
            Next
            ' DebuggerStepThrough tells the debugger to step over the generated layout routine
            ' instead of into it.
            mystring += vbCrLf + "    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()"
            mystring += vbCrLf + "        Me.TabControl1 = New System.Windows.Forms.TabControl()"
            mystring += vbCrLf + "        Me.TabPage1 = New System.Windows.Forms.TabPage()"
            mystring += vbCrLf + "        Me.cmdAll = New System.Windows.Forms.Button()"
            mystring += vbCrLf + "        Me.GroupBox1 = New System.Windows.Forms.GroupBox()"
            ' This loop creates each field with New, in column order and label first. It uses the
            ' same type tests as the declarations above.
            For Each col In myTable.Columns
                If col.DataType.Name = "Boolean" Or col.DataType.Name = "Bit" Then
                    mystring += vbCrLf + "        Me.lbl" & Replace(col.ColumnName, " ", "_") & " = New System.Windows.Forms.Label()"
                    mystring += vbCrLf + "        Me.chk" & Replace(col.ColumnName, " ", "_") & " = New System.Windows.Forms.CheckBox()"
                Else
                    If (col.DataType.Name = "Image") Or (col.DataType.Name = "Binary") Or (col.DataType.Name = "Byte[]") Then
                    Else
                        mystring += vbCrLf + "        Me.lbl" & Replace(col.ColumnName, " ", "_") & " = New System.Windows.Forms.Label()"
                        mystring += vbCrLf + "        Me.txt" & Replace(col.ColumnName, " ", "_") & " = New System.Windows.Forms.TextBox()"
                    End If
                End If
            Next
            ' Collects every label and value control into a single comma-separated list, in column
            ' order, for GroupBox1.Controls.AddRange.
            Dim strControltogetcomma As String
            For Each col In myTable.Columns
                If col.DataType.Name = "Boolean" Or col.DataType.Name = "Bit" Then
                    strControltogetcomma += "Me.lbl" & Replace(col.ColumnName, " ", "_") & _
                        ",Me.chk" & Replace(col.ColumnName, " ", "_") & ","
                Else
                    If (col.DataType.Name = "Image") Or (col.DataType.Name = "Binary") Or (col.DataType.Name = "Byte[]") Then
                    Else
                        strControltogetcomma += "Me.lbl" & Replace(col.ColumnName, " ", "_") & _
                            ",Me.txt" & Replace(col.ColumnName, " ", "_") & ","
                    End If
                End If
            Next
            ' Removes the comma left after the last pair. For example, columns Id (Int32) and
            ' Active (Boolean) build "Me.lblId,Me.txtId,Me.lblActive,Me.chkActive,", and the last
            ' comma is dropped.
            strControltogetcomma = Mid(strControltogetcomma, 1, Len(strControltogetcomma) - 1)
            mystring += vbCrLf + "        Me.cmdClose = New System.Windows.Forms.Button()"
            mystring += vbCrLf + "        Me.cmdDelete = New System.Windows.Forms.Button()"
            mystring += vbCrLf + "        Me.cmdNew = New System.Windows.Forms.Button()"
            mystring += vbCrLf + "        Me.cmdSave = New System.Windows.Forms.Button()"
            ' Layout is suspended on all four containers before any property is set, and resumed
            ' at the end. The form therefore does not relayout after every single assignment.
            mystring += vbCrLf + "        Me.TabControl1.SuspendLayout()"
            mystring += vbCrLf + "        Me.TabPage1.SuspendLayout()"
            mystring += vbCrLf + "        Me.GroupBox1.SuspendLayout()"
            mystring += vbCrLf + "        Me.SuspendLayout()"
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        'TabControl1"
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        Me.TabControl1.Location = New System.Drawing.Point(8, 8)"
            mystring += vbCrLf + "        Me.TabControl1.Name = ""TabControl1"""
            mystring += vbCrLf + "        Me.TabControl1.SelectedIndex = 0"
            mystring += vbCrLf + "        Me.TabControl1.Size = New System.Drawing.Size(560, 400)"
            mystring += vbCrLf + "        Me.TabControl1.TabIndex = 0"
            ' The nesting is fixed: the form holds TabControl1, TabControl1 holds TabPage1, and
            ' TabPage1 holds the buttons and GroupBox1.
            mystring += vbCrLf + "        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1})"
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        'TabPage1"
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdAll, Me.GroupBox1, Me.cmdClose, Me.cmdDelete, Me.cmdNew, Me.cmdSave})"
            mystring += vbCrLf + "        Me.TabPage1.Location = New System.Drawing.Point(4, 22)"
            mystring += vbCrLf + "        Me.TabPage1.Name = ""TabPage1"""
            mystring += vbCrLf + "        Me.TabPage1.Size = New System.Drawing.Size(552, 374)"
            mystring += vbCrLf + "        Me.TabPage1.TabIndex = 0"
            mystring += vbCrLf + "        Me.TabPage1.Text = """ & Replace(strTName, " ", "_") & " Details"""
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        'cmdAll"
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        Me.cmdAll.Location = New System.Drawing.Point(316, 8)"
            mystring += vbCrLf + "        Me.cmdAll.Name = ""cmdAll"""
            mystring += vbCrLf + "        Me.cmdAll.Size = New System.Drawing.Size(56, 24)"
            mystring += vbCrLf + "        Me.cmdAll.TabIndex = 10"
            mystring += vbCrLf + "        Me.cmdAll.Text = ""&List"""
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        'GroupBox1"
            mystring += vbCrLf + "        '"
            ' All per-column fields are placed in GroupBox1, so the Location values computed below
            ' are relative to the group box, not the form.
            mystring += vbCrLf + "        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {" & strControltogetcomma & "})"
            mystring += vbCrLf + "        Me.GroupBox1.Location = New System.Drawing.Point(12, 48)"
            mystring += vbCrLf + "        Me.GroupBox1.Name = ""GroupBox1"""
            mystring += vbCrLf + "        Me.GroupBox1.Size = New System.Drawing.Size(532, 312)"
            mystring += vbCrLf + "        Me.GroupBox1.TabStop = False"
            ' State for the two-column grid. intxplacement and intxtop are the X positions of the
            ' label and of the value control, intytop is the Y of the current row, and intindex is
            ' the next tab index.
            Dim intindex, intytop, intxtop, intyplacement, intxplacement As Integer
            Dim strfirstfocus As String
            intindex = 0
            intytop = 20
            intxtop = 112
            intyplacement = 20
            intxplacement = 12
            ' intpasscount counts the columns placed in the current row. Trace from the start:
            ' column 1 puts its label at (12,20) and its control at (112,20) with TabIndex 0.
            ' Column 2 uses (260,20) and (372,20) with TabIndex 1. The row is then full, Y rises
            ' by 24, and column 3 begins again at (12,44) and (112,44).
            Dim intpasscount As Integer = 0
            For Each col In myTable.Columns
                If col.DataType.Name = "Boolean" Or col.DataType.Name = "Bit" Then
                    mystring += vbCrLf + "        '"
                    mystring += vbCrLf + "        'lbl" & Replace(col.ColumnName, " ", "_")
                    mystring += vbCrLf + "        '"
                    ' Labels sit in the left part of each grid cell, 92 wide and right-aligned, so
                    ' their text ends next to the value control.
                    mystring += vbCrLf + "        Me.lbl" & Replace(col.ColumnName, " ", "_") & ".Location = New System.Drawing.Point(" & intxplacement & ", " & intytop & ")"
                    mystring += vbCrLf + "        Me.lbl" & Replace(col.ColumnName, " ", "_") & ".Name = ""lbl" & Replace(col.ColumnName, " ", "_") & """"
                    mystring += vbCrLf + "        Me.lbl" & Replace(col.ColumnName, " ", "_") & ".Size = New System.Drawing.Size(92, 16)"
                    mystring += vbCrLf + "        Me.lbl" & Replace(col.ColumnName, " ", "_") & ".TabStop = False"
                    ' Label text turns underscores back into spaces and adds a colon, so column
                    ' "First_Name" reads "First Name:". The check box repeats the name without the
                    ' colon.
                    mystring += vbCrLf + "        Me.lbl" & Replace(col.ColumnName, " ", "_") & ".Text = """ & Replace(col.ColumnName, "_", " ") & ":"""
                    mystring += vbCrLf + "        Me.lbl" & Replace(col.ColumnName, " ", "_") & ".TextAlign = System.Drawing.ContentAlignment.TopRight"
                    mystring += vbCrLf + "        '"
                    mystring += vbCrLf + "        'chk" & Replace(col.ColumnName, " ", "_") & ""
                    mystring += vbCrLf + "        '"
                    ' A check box takes the same slot a text box would, but it is 132 wide and 16
                    ' high instead of 128 by 21.
                    mystring += vbCrLf + "        Me.chk" & Replace(col.ColumnName, " ", "_") & ".Location = New System.Drawing.Point(" & intxtop & ", " & intytop & ")"
                    mystring += vbCrLf + "        Me.chk" & Replace(col.ColumnName, " ", "_") & ".Name = ""chk" & Replace(col.ColumnName, " ", "_") & """"
                    mystring += vbCrLf + "        Me.chk" & Replace(col.ColumnName, " ", "_") & ".Size = New System.Drawing.Size(132, 16)"
                    mystring += vbCrLf + "        Me.chk" & Replace(col.ColumnName, " ", "_") & ".TabIndex = " & intindex
                    mystring += vbCrLf + "        Me.chk" & Replace(col.ColumnName, " ", "_") & ".Text = """ & Replace(col.ColumnName, "_", " ") & """"
                Else
                    ' Binary columns emit nothing here. The counters below still advance for them,
                    ' though, so such a column leaves an empty cell in the grid and a gap in the
                    ' tab indexes.
                    If (col.DataType.Name = "Image") Or (col.DataType.Name = "Binary") Or (col.DataType.Name = "Byte[]") Then
                    Else
                        mystring += vbCrLf + "        '"
                        mystring += vbCrLf + "        'lbl" & Replace(col.ColumnName, " ", "_")
                        mystring += vbCrLf + "        '"
                        mystring += vbCrLf + "        Me.lbl" & Replace(col.ColumnName, " ", "_") & ".Location = New System.Drawing.Point(" & intxplacement & ", " & intytop & ")"
                        mystring += vbCrLf + "        Me.lbl" & Replace(col.ColumnName, " ", "_") & ".Name = ""lbl" & Replace(col.ColumnName, " ", "_") & """"
                        mystring += vbCrLf + "        Me.lbl" & Replace(col.ColumnName, " ", "_") & ".Size = New System.Drawing.Size(92, 16)"
                        mystring += vbCrLf + "        Me.lbl" & Replace(col.ColumnName, " ", "_") & ".TabStop = False"
                        mystring += vbCrLf + "        Me.lbl" & Replace(col.ColumnName, " ", "_") & ".Text = """ & Replace(col.ColumnName, "_", " ") & ":"""
                        mystring += vbCrLf + "        Me.lbl" & Replace(col.ColumnName, " ", "_") & ".TextAlign = System.Drawing.ContentAlignment.TopRight"
                        mystring += vbCrLf + "        '"
                        mystring += vbCrLf + "        'txt" & Replace(col.ColumnName, " ", "_") & ""
                        mystring += vbCrLf + "        '"
                        mystring += vbCrLf + "        Me.txt" & Replace(col.ColumnName, " ", "_") & ".Location = New System.Drawing.Point(" & intxtop & ", " & intytop & ")"
                        mystring += vbCrLf + "        Me.txt" & Replace(col.ColumnName, " ", "_") & ".Name = ""txt" & Replace(col.ColumnName, " ", "_") & """"
                        mystring += vbCrLf + "        Me.txt" & Replace(col.ColumnName, " ", "_") & ".Size = New System.Drawing.Size(128, 21)"
                        ' TabIndex counts within the parent container. Field indexes starting at 0
                        ' inside GroupBox1 therefore do not clash with the button indexes 4 to 7
                        ' and 10 on TabPage1.
                        mystring += vbCrLf + "        Me.txt" & Replace(col.ColumnName, " ", "_") & ".TabIndex = " & intindex
                        mystring += vbCrLf + "        Me.txt" & Replace(col.ColumnName, " ", "_") & ".Text = """""
                        strfirstfocus = Replace(col.ColumnName, " ", "_")
                    End If
                End If

                ' This runs once per column, including skipped binary ones. Every second column
                ' closes a row and moves Y down 24.
                intpasscount = intpasscount + 1
                If intpasscount = 2 Then
                    intpasscount = 0
                    intytop = intytop + 24
                End If
                ' The X positions alternate between the left column (label 12, control 112) and
                ' the right column (label 260, control 372), so consecutive columns fill a row
                ' left to right.
                If intxtop = 112 Then
                    intxtop = 372
                Else
                    intxtop = 112
                End If
                If intxplacement = 12 Then
                    intxplacement = 260
                Else
                    intxplacement = 12
                End If
                ' The tab index rises by one per column, so tab order follows column order and
                ' alternates left and right within each row.
                intindex = intindex + 1
            Next
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        'cmdClose"
            mystring += vbCrLf + "        '"
            ' Buttons sit in a row along the top of the tab page, 56 by 24 each. Their tab indexes
            ' are fixed values.
            mystring += vbCrLf + "        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel"
            mystring += vbCrLf + "        Me.cmdClose.Location = New System.Drawing.Point(496, 8)"
            mystring += vbCrLf + "        Me.cmdClose.Name = ""cmdClose"""
            mystring += vbCrLf + "        Me.cmdClose.Size = New System.Drawing.Size(56, 24)"
            mystring += vbCrLf + "        Me.cmdClose.TabIndex = 7"
            mystring += vbCrLf + "        Me.cmdClose.Text = ""&Close"""
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        'cmdDelete"
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        Me.cmdDelete.Location = New System.Drawing.Point(436, 8)"
            mystring += vbCrLf + "        Me.cmdDelete.Name = ""cmdDelete"""
            mystring += vbCrLf + "        Me.cmdDelete.Size = New System.Drawing.Size(56, 24)"
            mystring += vbCrLf + "        Me.cmdDelete.TabIndex = 6"
            mystring += vbCrLf + "        Me.cmdDelete.Text = ""&Delete"""
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        'cmdNew"
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        Me.cmdNew.Location = New System.Drawing.Point(376, 8)"
            mystring += vbCrLf + "        Me.cmdNew.Name = ""cmdNew"""
            mystring += vbCrLf + "        Me.cmdNew.Size = New System.Drawing.Size(56, 24)"
            mystring += vbCrLf + "        Me.cmdNew.TabIndex = 5"
            mystring += vbCrLf + "        Me.cmdNew.Text = ""&New"""
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        'cmdSave"
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        Me.cmdSave.Location = New System.Drawing.Point(256, 8)"
            mystring += vbCrLf + "        Me.cmdSave.Name = ""cmdSave"""
            mystring += vbCrLf + "        Me.cmdSave.Size = New System.Drawing.Size(56, 24)"
            mystring += vbCrLf + "        Me.cmdSave.TabIndex = 4"
            mystring += vbCrLf + "        Me.cmdSave.Text = ""&Save"""
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        '" & Replace(strTName, " ", "_") & ""
            mystring += vbCrLf + "        '"
            ' AcceptButton makes Enter click Save. CancelButton makes Escape click Close, whose
            ' Click handler closes the form.
            mystring += vbCrLf + "        Me.AcceptButton = Me.cmdSave"
            mystring += vbCrLf + "        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)"
            mystring += vbCrLf + "        Me.CancelButton = Me.cmdClose"
            mystring += vbCrLf + "        Me.Font = New System.Drawing.Font(""Verdana"", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))"
            mystring += vbCrLf + "        Me.ClientSize = New System.Drawing.Size(576, 413)"
            ' Only TabControl1 is added directly to the form; every other control reaches the form
            ' through it.
            mystring += vbCrLf + "        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1})"
            mystring += vbCrLf + "        Me.MaximizeBox = False"
            mystring += vbCrLf + "        Me.Name = """ & Replace(strTName, " ", "_") & """"
            mystring += vbCrLf + "        Me.Text = """ & Replace(strTName, " ", "_") & """"
            mystring += vbCrLf + "        Me.TabControl1.ResumeLayout(False)"
            mystring += vbCrLf + "        Me.TabPage1.ResumeLayout(False)"
            mystring += vbCrLf + "        Me.GroupBox1.ResumeLayout(False)"
            mystring += vbCrLf + "        Me.ResumeLayout(False)"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "    End Sub"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "#End Region"

            ' When boolCommonbas is False, the text from GetWin_CommonBas_Code goes inside this
            ' class. When it is True, that text is omitted.
            If Not boolCommonbas Then
                mystring += vbCrLf + GetWin_CommonBas_Code()
            End If
            ' Key types named String, Text, Memo, HyperLink, Guid, Char, or a date or time form
            ' give a String KeyValue. Any other type, such as Int32, gives Long. The setter below
            ' repeats this test, and the two tests must stay identical so that the Get and Set
            ' types agree.
            If colPrimaryKey.DataType.Name = "String" Or colPrimaryKey.DataType.Name = "Text" Or colPrimaryKey.DataType.Name = "Memo" Or colPrimaryKey.DataType.Name = "HyperLink" Or colPrimaryKey.DataType.Name = "Guid" Or colPrimaryKey.DataType.Name = "Char" Or colPrimaryKey.DataType.Name = "datetime" Or colPrimaryKey.DataType.Name = "Date/Time" Or colPrimaryKey.DataType.Name = "Date" Or colPrimaryKey.DataType.Name = "Time" Or colPrimaryKey.DataType.Name = "Datetime" Then
                mystring += vbCrLf + "    Public Property KeyValue() As String"
            Else
                mystring += vbCrLf + "    Public Property KeyValue() As Long"
            End If
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        '   Sets the new record to be displayed by the form"
            mystring += vbCrLf + "        '"
            mystring += vbCrLf + "        Get"
            ' The getter returns the stored text. For a Long property this relies on Visual Basic
            ' converting the string implicitly.
            mystring += vbCrLf + "            KeyValue = strKeyValue"
            mystring += vbCrLf + "        End Get"
            If colPrimaryKey.DataType.Name = "String" Or colPrimaryKey.DataType.Name = "Text" Or colPrimaryKey.DataType.Name = "Memo" Or colPrimaryKey.DataType.Name = "HyperLink" Or colPrimaryKey.DataType.Name = "Guid" Or colPrimaryKey.DataType.Name = "Char" Or colPrimaryKey.DataType.Name = "datetime" Or colPrimaryKey.DataType.Name = "Date/Time" Or colPrimaryKey.DataType.Name = "Date" Or colPrimaryKey.DataType.Name = "Time" Or colPrimaryKey.DataType.Name = "Datetime" Then
                mystring += vbCrLf + "        Set(ByVal Value As String)"
            Else
                mystring += vbCrLf + "        Set(ByVal Value As Long)"
            End If
            ' Setting KeyValue loads a record. It stores the key, replaces the entity object with
            ' a fresh one, assigns the key to the entity's key-column property and calls
            ' GetRecord. The Load handler binds whichever object is current at that moment, so a
            ' caller sets KeyValue before showing the form to get the loaded record bound.
            mystring += vbCrLf + "            strKeyValue = Value"
            mystring += vbCrLf + "            my" & Replace(strTName, " ", "_") & " = New cls" & Replace(strTName, " ", "_") & "()"
            mystring += vbCrLf + "            my" & Replace(strTName, " ", "_") & "." & Replace(colPrimaryKey.ColumnName, " ", "_") & " = strKeyValue"
            mystring += vbCrLf + "            my" & Replace(strTName, " ", "_") & ".GetRecord()"
            mystring += vbCrLf + "        End Set"
            mystring += vbCrLf + "    End Property"
            mystring += vbCrLf + ""
            ' The Load handler only calls Bind_Controls. Any error goes to UIErrorMessage, and
            ' Finally restores the default cursor, as in every generated handler.
            mystring += vbCrLf + "    Private Sub " & Replace(Replace(strTName, " ", "_"), " ", "_") & "_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load"
            mystring += vbCrLf + "        Try"
            mystring += vbCrLf + "            '"
            mystring += vbCrLf + "            '   Call the standard routine for all forms"
            mystring += vbCrLf + "            '   Routine can include any style and other settings"
            mystring += vbCrLf + "            '"
            mystring += vbCrLf + "            Bind_Controls()"
            mystring += vbCrLf + "        Catch ex As Exception"
            mystring += vbCrLf + "            UIErrorMessage(Me, ex, """ & strTName & "_Load"")"
            mystring += vbCrLf + "        Finally"
            mystring += vbCrLf + "            Cursor.Current = Cursors.Default"
            mystring += vbCrLf + "        End Try"
            mystring += vbCrLf + "    End Sub"
            ' Bind_Controls first clears the data bindings of the controls in the form's Controls
            ' collection. It then emits one SetFieldBindings call per column that has a field.
            mystring += vbCrLf + "    Sub Bind_Controls()"
            mystring += vbCrLf + "        Try"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "            Dim ctl As Control"
            mystring += vbCrLf + "            For Each ctl In Controls"
            mystring += vbCrLf + "                ctl.DataBindings.Clear()"
            mystring += vbCrLf + "            Next"
            mystring += vbCrLf + ""

            ' Binding kinds are chosen by type. String, Guid, Char and DateTime bind as "text",
            ' money, currency, Decimal, Double and Single bind as "money", and every other
            ' non-binary, non-Boolean type binds as "long".
            For Each col In myTable.Columns
                ' Each call names the control, the entity object, the column name twice and a
                ' binding kind. For example, Int32 column Qty on table Order gives
                ' SetFieldBindings(txtQty, myOrder, "Qty", "Qty", "long"), and Boolean column
                ' Active gives chkActive with "boolean".
                If col.DataType.Name = "Boolean" Or col.DataType.Name = "Bit" Then
                    mystring += vbCrLf + "            SetFieldBindings(chk" & Replace(col.ColumnName, " ", "_") & ", my" & Replace(strTName, " ", "_") & ", """ & Replace(col.ColumnName, " ", "_") & """, """ & Replace(col.ColumnName, " ", "_") & """, ""boolean"")"
                Else
                    If (col.DataType.Name = "Image") Or (col.DataType.Name = "Binary") Or (col.DataType.Name = "Byte[]") Then
                    Else
                        ' Because comparison ignores case, a type named "datetime" also lands in
                        ' the "text" kind here.
                        If col.DataType.Name = "String" Or col.DataType.Name = "Guid" Or col.DataType.Name = "Char" Or col.DataType.Name = "DateTime" Then
                            mystring += vbCrLf + "            SetFieldBindings(txt" & Replace(col.ColumnName, " ", "_") & ", my" & Replace(strTName, " ", "_") & ", """ & Replace(col.ColumnName, " ", "_") & """, """ & Replace(col.ColumnName, " ", "_") & """, ""text"")"
                        ElseIf col.DataType.Name = "money" Or col.DataType.Name = "currency" Or col.DataType.Name = "Decimal" Then
                            mystring += vbCrLf + "            SetFieldBindings(txt" & Replace(col.ColumnName, " ", "_") & ", my" & Replace(strTName, " ", "_") & ", """ & Replace(col.ColumnName, " ", "_") & """, """ & Replace(col.ColumnName, " ", "_") & """, ""money"")"
                        ElseIf col.DataType.Name = "Double" Or col.DataType.Name = "Single" Then
                            mystring += vbCrLf + "            SetFieldBindings(txt" & Replace(col.ColumnName, " ", "_") & ", my" & Replace(strTName, " ", "_") & ", """ & Replace(col.ColumnName, " ", "_") & """, """ & Replace(col.ColumnName, " ", "_") & """, ""money"")"
                        Else
                            mystring += vbCrLf + "            SetFieldBindings(txt" & Replace(col.ColumnName, " ", "_") & ", my" & Replace(strTName, " ", "_") & ", """ & Replace(col.ColumnName, " ", "_") & """, """ & Replace(col.ColumnName, " ", "_") & """, ""long"")"
                        End If
                    End If
                End If
            Next
            mystring += vbCrLf + ""
            mystring += vbCrLf + "        Catch ex As Exception"
            ' The third argument labels the failing routine in UIErrorMessage. It is built from
            ' the raw table name, with spaces kept.
            mystring += vbCrLf + "            UIErrorMessage(Me, ex, """ & strTName & "_Bind_Controls_Click"")"
            mystring += vbCrLf + "        Finally"
            mystring += vbCrLf + "            Cursor.Current = Cursors.Default"
            mystring += vbCrLf + "        End Try"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "    End Sub"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click"
            mystring += vbCrLf + "        Try"
            mystring += vbCrLf + "            Me.Close()"
            mystring += vbCrLf + "        Catch ex As Exception"
            mystring += vbCrLf + "            UIErrorMessage(Me, ex, """ & strTName & "_cmdClose_Click"")"
            mystring += vbCrLf + "        Finally"
            mystring += vbCrLf + "            Cursor.Current = Cursors.Default"
            mystring += vbCrLf + "        End Try"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "    End Sub"
            mystring += vbCrLf + ""
            ' Delete passes the bracketed entity name, the key column name, the key as text and
            ' the key's .NET type name to FormDetail_DeleteEntity.
            mystring += vbCrLf + "    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click"
            mystring += vbCrLf + "        Try"
            mystring += vbCrLf + "            FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue,strKeyType)"
            mystring += vbCrLf + "        Catch ex As Exception"
            mystring += vbCrLf + "            UIErrorMessage(Me, ex, """ & strTName & "_cmdDelete_Click"")"
            mystring += vbCrLf + "        Finally"
            mystring += vbCrLf + "            Cursor.Current = Cursors.Default"
            mystring += vbCrLf + "        End Try"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "    End Sub"
            mystring += vbCrLf + ""
            ' New opens another, separate instance of this same form with no KeyValue set, so that
            ' instance's first Save inserts. The current form stays open.
            mystring += vbCrLf + "    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click"
            mystring += vbCrLf + "        Try"
            mystring += vbCrLf + "            Dim myForm As New " & Replace(strTName, " ", "_")
            mystring += vbCrLf + "            myForm.Show()"
            mystring += vbCrLf + "        Catch ex As Exception"
            mystring += vbCrLf + "            UIErrorMessage(Me, ex, """ & strTName & "_cmdNew_Click"")"
            mystring += vbCrLf + "        Finally"
            mystring += vbCrLf + "            Cursor.Current = Cursors.Default"
            mystring += vbCrLf + "        End Try"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "    End Sub"
            mystring += vbCrLf + ""
            ' List opens a form whose class name is the underscored table name plus "List". The
            ' generated project must contain that class.
            mystring += vbCrLf + "    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click"
            mystring += vbCrLf + "        Try"
            mystring += vbCrLf + "            Dim myForm As New " & Replace(strTName, " ", "_") & "List"
            mystring += vbCrLf + "            myForm.Show()"
            mystring += vbCrLf + "        Catch ex As Exception"
            mystring += vbCrLf + "            UIErrorMessage(Me, ex, """ & strTName & "_cmdAll_Click"")"
            mystring += vbCrLf + "        Finally"
            mystring += vbCrLf + "            Cursor.Current = Cursors.Default"
            mystring += vbCrLf + "        End Try"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "    End Sub"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click"
            mystring += vbCrLf + "        Try"
            mystring += vbCrLf + "            '"
            mystring += vbCrLf + "            '   Conclude the save process"
            mystring += vbCrLf + "            '"
            ' EndCurrentEdit, called through the form's BindingContext, commits pending edits from
            ' the bound controls to the entity object. UpdateRecord or InsertRecord then see the
            ' latest typed values.
            mystring += vbCrLf + "            Me.BindingContext(my" & Replace(strTName, " ", "_") & ").EndCurrentEdit()"
            ' Save updates when a key is set and inserts otherwise. The insert's key is then kept,
            ' and shown in the key box, so the next save updates that record.
            mystring += vbCrLf + "            If Len(strKeyValue) > 0 Then"
            mystring += vbCrLf + "                  my" & Replace(strTName, " ", "_") & ".UpdateRecord()"
            mystring += vbCrLf + "            else"
            mystring += vbCrLf + "                  my" & Replace(strTName, " ", "_") & ".InsertRecord()"
            ' After an insert, the entity's key value is read back and shown in the TextBox named
            ' after the key column. The key column must therefore be one that received a TextBox,
            ' not a Boolean or binary one, for the generated form to compile.
            mystring += vbCrLf + "                  strKeyValue = my" & Replace(strTName, " ", "_") & "." & Replace(colPrimaryKey.ColumnName, " ", "_")
            mystring += vbCrLf + "                  txt" & Replace(colPrimaryKey.ColumnName, " ", "_") & ".Text = strKeyValue"
            mystring += vbCrLf + "            end if"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "        Catch ex As Exception"
            mystring += vbCrLf + "            UIErrorMessage(Me, ex, """ & Replace(strTName, " ", "_") & "_cmdSearch_Click"")"
            mystring += vbCrLf + "        Finally"
            mystring += vbCrLf + "            Cursor.Current = Cursors.Default"
            mystring += vbCrLf + "        End Try"
            mystring += vbCrLf + "    End Sub"
            mystring += vbCrLf + ""
            mystring += vbCrLf + "End Class"

        Catch ex As Exception
            ' A failure anywhere in generation is reported here and is not rethrown. The caller
            ' still receives the partial text.
            ShowError(ex, "GetWin_UIDetailVB")
        End Try
        Return mystring
    End Function
#End Region
End Class
