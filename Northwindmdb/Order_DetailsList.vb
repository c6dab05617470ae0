' Lists the rows of the order details table in a list view and lets the user add, open, delete and
' refresh them. Load, delete and refresh all go through LoadMainListView, which fills the list and
' the record count. Opening and deleting a line read each list item's Tag as the key value and its
' second column as the ProductID. The three public fields give the key column, its type and the
' table, and the delete step uses all three.
Option Strict Off
Option Explicit On

Partial Public Class Order_DetailsList

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public strKeyName As String = "OrderID"
    Public strKeyType As String = "Int32"
    Public strEntity As String = "[Order Details]"
    ''' <summary>
    ''' The setter ignores a zero-length value (Len of Nothing is also 0), so the key name never
    ''' becomes blank.
    ''' </summary>
    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property
    Private Sub Order_DetailsList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadMainListView()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub


    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try

            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' Either selected or checked items are enough to go ahead with the delete.
                If lvwOrder_Details.SelectedItems.Count < 1 And lvwOrder_Details.CheckedItems.Count < 1 Then
                    MsgBox("Please select a record to delete!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)
                Else
                    ' A line is keyed by its order and its product, so each selected or checked line
                    ' is deleted by both and the order's other lines stay.
                    For Each RecDetail As ListViewItem In lvwOrder_Details.Items
                        If RecDetail.Selected Or RecDetail.Checked Then
                            ' For an item whose second column is 11 and whose Tag is 10248, this
                            ' passes "ProductID = 11 AND OrderID" as the key expression, "10248"
                            ' as the key value and Int32 as its type.
                            DeleteEntity_by_Key("ProductID = " & RecDetail.SubItems(1).Text & " AND " & strKeyName, strEntity, CStr(RecDetail.Tag), Me, strKeyType)
                        End If
                    Next
                    ' Reloads only after every marked line has been handled, so the list and the
                    ' total match the table again.
                    LoadMainListView()
                End If
            End If

        Catch ex As Exception

            UIErrorMessage(Me, ex, "Order DetailsList_Load")

        Finally

            'Clean up code

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Dim frm As New Order_Details
            frm.Show()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Order DetailsList_cmdNew_Click")

        Finally
            'Clean up code

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Sub LoadMainListView()
        Try

            Dim SQLst As String
            Dim dt As DataTable
            Dim [lib] As New DataLib
            Cursor.Current = Cursors.WaitCursor

            SQLst = "select OrderID,[ProductID],[UnitPrice],[Quantity],[Discount] from [Order Details]"

            ' The list is built from the first query, and strKeyName is passed along with it.
            LoadListView(lvwOrder_Details, SQLst, ImageList1, 0, 0, True, strKeyName)
            ' The total comes from a separate count query rather than from the number of list
            ' items.
            SQLst = "select count(*) as total from [Order Details]"
            dt = [lib].GetDataTable(SQLst)
            ' With Option Strict Off, the count is turned into text when it is joined to the
            ' label.
            lblTotal.Text = dt.Rows(0).Item("Total") & " record(s)"
            dt = Nothing
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Order DetailsList_Load")
        Finally
            Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click


        Try
            If lvwOrder_Details.SelectedItems.Count < 1 Then
                MsgBox("Please select a record to view!", MsgBoxStyle.Critical, Me.Text)
            Else
                Dim frm As New Order_Details
                frm.MdiParent = MdiParent
                'NOTE: SET the MDI parent to avoid the form being left behind 
                'and cannot be accessed else where 
                frm.myOrder_Details.ProductID = lvwOrder_Details.SelectedItems(0).SubItems(1).Text
                ' Only the first selected item is opened, even when several are selected.
                frm.KeyValue = lvwOrder_Details.SelectedItems(0).Tag
                frm.Show()
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Order_DetailsList_cmdDetail_Click")

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwOrder_Details_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwOrder_Details.DoubleClick
        ' Double-clicking uses the same path as the detail button, and that handler does not read
        ' its arguments.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

End Class
