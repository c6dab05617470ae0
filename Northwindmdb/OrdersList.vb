' Shows every Orders row in a list view with a record count, and lets the user open, create,
' delete or reload orders. The key column, its type and the table name are set in the constructor
' and passed to the shared list and delete helpers. LoadMainListView fills the list on load, on
' refresh and after a delete succeeds. Detail and double-click both open the Orders form for the
' first selected item's key.
Imports System.Data.OleDb
Imports System.Data
Imports Microsoft.VisualBasic
Public Class OrdersList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These describe the key column, its type and the table name, and are passed to
    ''' ListView_DeleteEntity and LoadListView.
    ''' </summary>
    Public strKeyName, strKeyType, strEntity As String

    Public Sub New()
        MyBase.New()

        strKeyName = "OrderID"
        strKeyType = "Int32"
        strEntity = "Orders"
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

    Property KeyName() As String
        Get
            KeyName = strKeyName
        End Get
        Set(ByVal Value As String)
            ' An empty value is ignored, so the previous key name stays in place.
            If Len(Value) > 0 Then strKeyName = Value
        End Set
    End Property

    Private Sub OrdersList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadMainListView()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The list is reloaded only when the helper returns True.
                If ListView_DeleteEntity(lvwOrders, Me, strKeyName, strEntity, strKeyType) Then LoadMainListView()
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "OrdersList_Load")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Dim frmDetail = New Northwind_mdb.Orders
            frmDetail.Show()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "OrdersList_cmdNew_Click")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Sub LoadMainListView()
        Try
            Dim dbLib As New DataLib
            ' The Finally block restores the default cursor even if loading fails.
            Cursor.Current = Cursors.WaitCursor
            Dim strSQL As String
            strSQL = "select OrderID,[CustomerID],[EmployeeID],[OrderDate],[RequiredDate],[ShippedDate],[ShipVia],[Freight],[ShipName],[ShipAddress],[ShipCity],[ShipRegion],[ShipPostalCode],[ShipCountry] from [Orders]"
            ' cmdDetail_Click later reads each item's Tag as the order key, so the value stored
            ' there must convert with CLng.
            LoadListView(lvwOrders, strSQL, ImageList1, 0, 0, True, strKeyName)
            'get the total
            strSQL = "select count(*) as total from [Orders]"
            Dim objTable As DataTable = dbLib.GetDataTable(strSQL)
            ' A count query returns exactly one row. For example, a count of 830 shows "830
            ' record(s)".
            lblTotal.Text = objTable.Rows(0)("Total") & " record(s)"
            objTable = Nothing
        Catch ex As Exception
            UIErrorMessage(Me, ex, "OrdersList_Load")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            If lvwOrders.SelectedItems.Count < 1 Then
                MsgBox("Please select a record to view!", MsgBoxStyle.Critical, Me.Text)
            Else
                Dim frmDetail = New Northwind_mdb.Orders
                frmDetail.MdiParent = MdiParent
                ' When several items are selected, only the first one is opened.
                frmDetail.KeyValue = CLng(lvwOrders.SelectedItems.Item(0).Tag)
                frmDetail.Show()
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "OrdersList_cmdDetail_Click")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub lvwOrders_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwOrders.DoubleClick
        ' Double-click reuses the detail handler, so it has the same check for an empty selection.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub
End Class
