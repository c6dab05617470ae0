''' <summary>
''' Shows the Customers table in a list view and lets the user add, open, delete and refresh
''' records. LoadMainListView fills lvwCustomers through LoadListView and sets the total label from
''' a separate count query run through DataLib.GetDataTable. It runs on load, on refresh and after a
''' successful delete. The detail button and a double-click open a Customers form with the selected
''' item's Tag as KeyValue. strKeyName, strKeyType and strEntity tell the shared list-view helpers
''' which key column, key type and table to use.
''' </summary>
Public Class CustomersList
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Public strKeyName As String = "CustomerID"
    Public strKeyType As String = "String"
    Public strEntity As String = "Customers"
    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' An empty value is ignored, so assigning "" leaves the key as "CustomerID".
            If Len(Value) > 0 Then strKeyName = Value
        End Set
    End Property
    Private Sub CustomersList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadMainListView()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The list is reloaded only when the helper returns True, so a failed delete
                ' leaves the shown rows unchanged.
                If ListView_DeleteEntity(lvwCustomers, Me, strKeyName, strEntity, strKeyType) Then
                    LoadMainListView()
                End If
            End If
        Catch exp As Exception
            UIErrorMessage(Me, exp, "CustomersList_Load")
        Finally
            ' Runs even when the delete threw, so the wait cursor never stays on after an error.
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Dim MyItem As Customers
            MyItem = New Customers
            ' Opened with no KeyValue set, so the form starts without a selected customer.
            MyItem.Show()
        Catch exp As Exception
            UIErrorMessage(Me, exp, "CustomersList_cmdNew_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Public Sub LoadMainListView()
        Try
            Dim datLib As DataLib = New DataLib
            Dim dtabTotal As DataTable
            Dim strSQL As String
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            strSQL = "select CustomerID,[CompanyName],[ContactName],[ContactTitle],[Address],[City],[Region],[PostalCode],[Country],[Phone],[Fax] from [Customers]"
            LoadListView(lvwCustomers, strSQL, ImageList1, 0&, 0D, True, strKeyName)

            strSQL = "select count(*) as total from [Customers]"
            dtabTotal = datLib.GetDataTable(strSQL)
            ' A count(*) query always returns one row, so Rows(0) is present. The "Total" lookup
            ' still finds the "total" alias, so 91 customers shows "91 record(s)".
            lblTotal.Text = dtabTotal.Rows(0).Item("Total") & " record(s)"
            dtabTotal = Nothing
        Catch exp As Exception
            UIErrorMessage(Me, exp, "CustomersList_Load")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            ' Guards SelectedItems(0), which would throw on an empty selection. With several items
            ' selected, only the first one is opened.
            If lvwCustomers.SelectedItems.Count < 1 Then
                MsgBox("Please select a record to view!", MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If
            Dim myItem As Customers
            myItem = New Customers
            myItem.MdiParent = Me.MdiParent
            myItem.KeyValue = lvwCustomers.SelectedItems(0).Tag ' CustomerID
            myItem.Show()
        Catch exp As Exception
            UIErrorMessage(Me, exp, "CustomersList_cmdDetail_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub lvwCustomers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwCustomers.DoubleClick
        ' A double-click goes through the same selection check as the detail button.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

End Class
