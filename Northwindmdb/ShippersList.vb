''' <summary>
''' Lists the Shippers table in a list view and lets the user view, add, delete or refresh records.
''' LoadMainListView does all loading: it fills lvwShippers from a select query keyed on strKeyName
''' and shows a row count from a second query. Form load, refresh and a successful delete each call
''' it. The three public fields name the key column, its type and the table, and are passed to the
''' shared LoadListView and ListView_DeleteEntity helpers.
''' </summary>
Public Class ShippersList
    Inherits System.Windows.Forms.Form

    Public strKeyName As String = "ShipperID"
    Public strKeyType As String = "Int32"
    Public strEntity As String = "Shippers"

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)

            ' Empty or Nothing values are ignored, so the key name keeps its last non-empty value,
            ' which starts as ShipperID.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If

        End Set
    End Property

    Private Sub ShippersList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadMainListView()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try
            If (MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                ' The list is reloaded only when the helper reports success. A False result leaves
                ' the current items as they are.
                If (ListView_DeleteEntity(lvwShippers, Me, strKeyName, strEntity, strKeyType) = True) Then
                    LoadMainListView()
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "ShippersList_Load")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        Try
            ' This form is opened without a KeyValue, while the detail path sets one before
            ' showing it.
            Dim fForm As New Shippers
            fForm.Show()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "ShippersList_cmdNew_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Sub LoadMainListView()


        Try
            Dim dt As DataTable
            Dim dbLib As New DataLib
            Dim strSQL As String


            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            strSQL = "select ShipperID,[CompanyName],[Phone] from [Shippers]"
            LoadListView(lvwShippers, strSQL, ImageList1, 0L, 0D, True, strKeyName)

            strSQL = "select count(*) as total from [Shippers]"
            dt = dbLib.GetDataTable(strSQL)
            ' Count(*) always returns exactly one row, so Rows(0) exists. The number is joined
            ' into text such as "3 record(s)".
            lblTotal.Text = dt.Rows(0).Item("Total") & " record(s)"
            dt = Nothing


        Catch ex As Exception
            UIErrorMessage(Me, ex, "ShippersList_Load")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub


    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click

        Try

            ' This guard also covers double-clicks on empty space. Only the first selected item is
            ' opened.
            If (lvwShippers.SelectedItems.Count < 1) Then
                MsgBox("Please select a record to view!", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, Me.Text)
                Return
            End If

            Dim fForm As New Shippers

            fForm.MdiParent = Me.MdiParent
            ' The item's Tag is read as the shipper key. If CLng cannot convert it, the exception
            ' is reported by the Catch below.
            fForm.KeyValue = CLng(lvwShippers.SelectedItems(0).Tag)
            fForm.Show()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "ShippersList_cmdDetail_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try

    End Sub

    Private Sub lvwShippers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwShippers.DoubleClick
        ' Going through the button handler reuses its selection check and its error handling.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

End Class
