' Shows every supplier in a list view and lets the user open, add or delete entries.
' LoadMainListView fills the list and a separate count query sets the total label. It runs on
' load, on refresh and after a delete that succeeds. Opening details takes the key from the
' selected item's Tag and passes it to a Suppliers form.
Imports System.ComponentModel
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Public Class SuppliersList
    Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	''' <summary>
	''' The key name, key type and table name go together to ListView_DeleteEntity, and the key name
	''' also goes to LoadListView, so changing them affects both the listing and deletion.
	''' </summary>
	Public strKeyName As String = "SupplierID"
	Public strKeyType As String = "Int32"
	Public strEntity As String = "Suppliers"

	Public Property KeyName() As String
		Get
			Return strKeyName
		End Get
		Set(ByVal Value As String)
			' An empty value is ignored and the previous key name is kept.
			If Len(Value) > 0 Then
				strKeyName = Value
			End If
		End Set
	End Property

	Private Sub SuppliersList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadMainListView()
	End Sub

	Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

	Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
		Try
			If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				' The list is reloaded only when the delete reports True; answering No or a False
				' result leaves it as it was.
				If ListView_DeleteEntity(lvwSuppliers, Me, strKeyName, strEntity, strKeyType) Then
					LoadMainListView()
				End If
			End If
			Exit Sub
		Catch ex As Exception
			UIErrorMessage(Me, ex, "SuppliersList_Load")
		Finally
			Cursor.Current = Cursors.Default
		End Try
	End Sub

	Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Dim myChildForm As New Suppliers
            myChildForm.Show()

            Exit Sub
        Catch ex As Exception
            UIErrorMessage(Me, ex, "SuppliersList_cmdNew_Click")
        Finally
            Cursor.Current = Cursors.Default
        End Try
	End Sub

	Public Sub LoadMainListView()
		Try
			Dim objDbase As DataLib
			Dim rsTemp As DataTable
			Dim strSQL As String
			objDbase = New DataLib
			Cursor.Current = Cursors.WaitCursor
            strSQL = "select SupplierID,[CompanyName],[ContactName],[ContactTitle],[Address],[City],[Region],[PostalCode],[Country],[Phone],[Fax],[HomePage] from [Suppliers]"
			LoadListView(lvwSuppliers, strSQL, ImageList1, 0, 0, True, strKeyName)
			strSQL = "select count(*) as total from [Suppliers]"
			rsTemp = objDbase.GetDataTable(strSQL)
			' The count comes from its own query, so 29 supplier rows give "29 record(s)".
			lblTotal.Text = rsTemp.Rows(0).Item("Total") & " record(s)"
			rsTemp = Nothing
			Exit Sub
		Catch e As Exception
			UIErrorMessage(Me, e, "SuppliersList_Load")
		Finally
			Cursor.Current = Cursors.Default
		End Try
	End Sub

	Private Sub cmdDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
		Try
			' Without a selection there is no Tag to read the key from.
			If lvwSuppliers.SelectedItems.Count < 1 Then
				MsgBox("Please select a record to view!", MsgBoxStyle.Critical, Me.Text)
				Exit Sub
			End If
			Dim myChildForm As New Suppliers

			myChildForm.MdiParent = Me.MdiParent
			' Only the first selected item is opened, even when several are selected.
			myChildForm.KeyValue = CLng(lvwSuppliers.SelectedItems.Item(0).Tag)
			myChildForm.Show()

			Exit Sub
		Catch ex As Exception
			UIErrorMessage(Me, ex, "SuppliersList_cmdDetail_Click")
		Finally
			Cursor.Current = Cursors.Default
		End Try
	End Sub

	Private Sub lvwSuppliers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSuppliers.DoubleClick
		' The event arguments are Nothing, which the detail handler never reads.
		cmdDetail_Click(Me, Nothing)
	End Sub

	Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
	End Sub

End Class
