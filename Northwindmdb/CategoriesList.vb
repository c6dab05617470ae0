' Lists every row of the Categories table in a list view and is the starting point for viewing,
' creating and deleting categories. Load, Refresh and a successful delete all go through
' LoadMainListView, which fills lvwCategories and then runs a separate count query for the total
' label. The three public key fields name the key column, its type and the table, and are handed
' to ListView_DeleteEntity when deleting. Detail and double-click open a Categories form for the
' first selected item, passing its Tag as the key value.
Option Explicit On 

Imports System.Data.SqlClient

Public Class CategoriesList

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' These three values are passed unchanged to ListView_DeleteEntity, and strKeyName is also
    ''' given to LoadListView, so changing it affects both listing and deleting.
    ''' </summary>
    Public strKeyName As String = "CategoryID"
    Public strKeyType As String = "Int32"
    Public strEntity As String = "Categories"

    Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' An empty value is ignored, so the key name cannot be cleared through the property,
            ' though the public field itself can still be assigned directly.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property

    Private Sub CategoriesList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadMainListView()
    End Sub
    'Close UI
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    'Delete selected record(s) in ListView UI Control
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try

            ' Nothing is deleted unless the user answers Yes, and the list is reloaded only when
            ' ListView_DeleteEntity returns True.
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If ListView_DeleteEntity(lvwCategories, Me, strKeyName, strEntity, strKeyType) Then
                    Call LoadMainListView()
                End If
            End If

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "CategoriesList_Load")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    'Open new UI
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try

            Dim fForm As New Categories
            fForm.Show()

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "CategoriesList_cmdNew_Click")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub LoadMainListView()
        Try
            Dim ds As New DataLib
            ' The wait cursor set here is restored in Finally even when a query fails.
            Cursor.Current = Cursors.WaitCursor
            Dim strSQL As String = "select " & _
                                    "CategoryID," & _
                                    "[CategoryName]," & _
                                    "[Description]," & _
                                    "[Picture] " & _
                                        "from [Categories]"
            LoadListView(lvwCategories, strSQL, ImageList1, 0, 0, True, strKeyName)
            '-- get total numbers of record -----------------------------------------------------------------------------------
            Dim dt As DataTable
            ' The total comes from its own query rather than from the list view, so it reflects
            ' the table at the moment this second query runs.
            strSQL = "select count(*) as total from [Categories]"
            dt = ds.GetDataTable(strSQL)
            ' The alias is total but the column is read as Total; DataTable column lookup by name
            ' falls back to a case-insensitive match.
            lblTotal.Text = dt.Rows(0).Item("Total") & " record(s)"
            dt = Nothing
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "CategoriesList_Load")
        Finally

            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            ' Only the first selected item is opened, even when several are selected.
            If lvwCategories.SelectedItems.Count < 1 Then
                MsgBox("Please select a record to view!", MsgBoxStyle.Critical, Me.Text)
            Else
                Dim fForm As New Categories
                fForm.MdiParent = Me.MdiParent
                ' The item's Tag must hold a value convertible to Long; otherwise CType throws and
                ' the error is shown through UIErrorMessage.
                fForm.KeyValue = CType(lvwCategories.SelectedItems.Item(0).Tag, Long)
                fForm.Show()
            End If

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "CategoriesList_cmdDetail_Click")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwCategories_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwCategories.DoubleClick
        ' Reuses the detail handler so double-click and the Detail button behave the same way,
        ' including the message shown when nothing is selected.
        Call cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call LoadMainListView()
    End Sub
End Class
