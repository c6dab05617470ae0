' Lists every Employees row in a list view, shows a record count, and reloads both on load, on
' refresh and after a confirmed delete. The three public fields give the key column, its type and
' the table name, and they are passed to shared helpers that fill the list and delete the selected
' rows. Detail opens an Employees form for the first selected item, using its Tag as the key.
' Double-clicking the list goes through the same handler, and New opens an empty form.
Option Explicit On 
Public Class EmployeesList
    Inherits System.Windows.Forms.Form
    Public strKeyName As String = "EmployeeID"
    Public strKeyType As String = "Int32"
    Public strEntity As String = "Employees"

    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' An empty value is ignored, so the key name cannot become blank through this
            ' property, though the public field can still be set directly.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property

    Private Sub EmployeesList_Load(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles MyBase.Load
        LoadMainListView()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If MsgBox("Delete selected record (s) are you sure?", _
            MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The list reloads only when the delete helper returns True, so a failed delete
                ' leaves the view as it was.
                If ListView_DeleteEntity(lvwEmployees, Me, strKeyName, strEntity, strKeyType) Then
                    LoadMainListView()
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "EmployeesList_Load")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#Region "Default View Functions"

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Dim frmLink As New Employees
            frmLink.Show()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "EmployeesList_cmdNew_Click")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub LoadMainListView()
        Try
            Dim dl As New DataLib
            Dim dt As DataTable
            Dim strSql As String
            'show hour glass cursor
            Cursor.Current = Cursors.WaitCursor
            strSql = "select EmployeeID,[LastName],[FirstName],[Title],[TitleOfCourtesy],[BirthDate],[HireDate],[Address],[City],[Region],[PostalCode],[Country],[HomePhone],[Extension],[Photo],[Notes],[ReportsTo] from [Employees]"
            LoadListView(lvwEmployees, strSql, ImageList1, 0, 0, True, strKeyName)
            strSql = "select count(*) as total from [Employees]"
            dt = dl.GetDataTable(strSql)
            ' The count query returns one row, and asking for "Total" finds the "total" alias
            ' because DataTable column lookup ignores case.
            lblTotal.Text = dt.Rows(0).Item("Total") & " record(s)"
            dt = Nothing
        Catch ex As Exception
            UIErrorMessage(Me, ex, "EmployeesList_Load")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

    Private Sub cmdDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            ' Only the first selected item is opened, even when several are selected.
            If lvwEmployees.SelectedItems.Count < 1 Then
                MsgBox("Please select a record to view!", MsgBoxStyle.Critical, Me.Text)
            Else
                Dim frmLink As New Employees
                ' Sharing the MdiParent places the detail form in the same MDI container as this
                ' list.
                frmLink.MdiParent = Me.MdiParent
                frmLink.KeyValue = lvwEmployees.SelectedItems(0).Tag
                frmLink.Show()
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "EmployeesList_cmdDetail_Click")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwEmployees_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwEmployees.DoubleClick
        ' Passing Me and Nothing is enough because the handler uses neither argument.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub
End Class
