''' <summary>
''' A list form that shows the rows of the Products table in lvwProducts and opens or deletes
''' records from it. Loading, refreshing and a successful delete all go through LoadMainListView,
''' which fills the list and then sets the total label from a separate count query. The detail
''' button and a double-click both open a Products form for the first selected item. Delete passes
''' the key name, entity and key type fields to ListView_DeleteEntity.
''' </summary>
Public Class ProductsList
    Public strKeyName As String = "ProductID"
    Public strKeyType As String = "Int32"
    Public strEntity As String = "Products"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(Value As String)
            ' An empty or Nothing value is ignored, since Len returns 0 for both, so the key name
            ' keeps its previous value.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property

    Private Sub ProductsList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadMainListView()
    End Sub
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Dim DLG As MsgBoxResult = MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo)
            If DLG = MsgBoxResult.Yes Then
                ' The list is reloaded only when ListView_DeleteEntity returns True; otherwise the
                ' rows shown stay as they were.
                If ListView_DeleteEntity(lvwProducts, Me, strKeyName, strEntity, strKeyType) Then LoadMainListView()
            End If
        Catch exp As Exception
            UIErrorMessage(Me, exp, "ProductsList_Load")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' This form is opened with no KeyValue and no MdiParent, unlike the one opened in
            ' cmdDetail_Click.
            Dim PR As New Northwind_mdb.Products
            PR.Show()
        Catch exp As Exception
            UIErrorMessage(Me, exp, "ProductsList_cmdNew_Click")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Sub LoadMainListView()
        Try
            Dim DataLib As New Northwind_mdb.DataLib
            Cursor.Current = Cursors.WaitCursor

            Dim dtTable As DataTable
            ' build and execute a sql statement
            Dim strSQL As String = "select ProductID,[ProductName],[SupplierID],[CategoryID],[QuantityPerUnit],[UnitPrice],[UnitsInStock],[UnitsOnOrder],[ReorderLevel],[Discontinued] from [Products]"
            ' load listview control
            LoadListView(lvwProducts, strSQL, Me.ImageList1, 0, 0, True, strKeyName)

            ''total number of records
            strSQL = "select count(*) as total from [Products]"
            ' Because the count comes from its own query, the label can differ from the loaded
            ' rows if the table changes between the two queries.
            dtTable = DataLib.GetDataTable(strSQL)
            ' The column is aliased total but read as Total, which DataTable name lookup matches
            ' without regard to case; a count of 77 shows "77 record(s)".
            lblTotal.Text = dtTable.Rows(0).Item("Total") & " record(s)"

            dtTable = Nothing

        Catch exp As Exception
            UIErrorMessage(Me, exp, "ProductsList_Load")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            ' This check comes before SelectedItems(0) is read, which would throw when nothing is
            ' selected.
            If lvwProducts.SelectedItems.Count < 1 Then
                MsgBox("Please select a record to view!", MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If
            Dim PR As New Northwind_mdb.Products
            PR.MdiParent = Me.MdiParent
            ' Only the first selected item is opened, even when several are selected.
            PR.KeyValue = lvwProducts.SelectedItems(0).Tag
            PR.Show()

        Catch exp As Exception
            UIErrorMessage(Me, exp, "ProductsList_cmdDetail_Click")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwProducts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwProducts.DoubleClick
        ' A double-click reuses the detail handler, so it gets the same selection check and error
        ' handling.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub
End Class
