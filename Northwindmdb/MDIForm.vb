' Hosts the main MDI window: each menu click creates a new list form, parents it to this window
' and shows it. The exit command asks for confirmation before closing the application.
Option Strict Off
Option Explicit On 
Imports System.Data.OleDb

Partial Public Class MDIForm
	Inherits System.Windows.Forms.Form

    Public Sub New()
		MyBase.New
        
        'This call is required by the Win Form Designer.
		InitializeComponent

	End Sub

    Private Sub myCategories_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myCategories.Click
        ' A new instance is created on every click, so repeated clicks open several copies of the
        ' same list. No field keeps the form; it is reachable only through this window's
        ' MdiChildren.
        With New CategoriesList()
            ' MdiParent must be set before Show, or the form opens as a separate top-level window
            ' instead of inside this one.
            .MdiParent = Me
            .Show()
        End With
    End Sub

    Private Sub myCustomers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myCustomers.Click
        With New CustomersList()
            .MdiParent = Me
            .Show()
        End With
    End Sub


    Private Sub myEmployees_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myEmployees.Click
        With New EmployeesList()
            .MdiParent = Me
            .Show()
        End With
    End Sub

    Private Sub myOrder_Details_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myOrder_Details.Click
        With New Order_DetailsList()
            .MdiParent = Me
            .Show()
        End With
    End Sub

    Private Sub myOrders_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myOrders.Click
        With New OrdersList()
            .MdiParent = Me
            .Show()
        End With
    End Sub

    Private Sub myProducts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myProducts.Click
        With New ProductsList()
            .MdiParent = Me
            .Show()
        End With
    End Sub

    Private Sub myShippers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles myShippers.Click
        With New ShippersList()
            .MdiParent = Me
            .Show()
        End With
    End Sub

    Private Sub mySuppliers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mySuppliers.Click
        With New SuppliersList()
            .MdiParent = Me
            .Show()
        End With
    End Sub
   
    Private Sub MDIForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExit.Click
        ' Style flags are added together: Exclamation (48) + YesNo (4) + DefaultButton1 (0) = 52,
        ' which makes Yes the default button.
        Const MsgStyle As Integer = MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1
        Dim DlgResponse As MsgBoxResult
        DlgResponse = MsgBox("Quit application [" & Application.ProductName & "], are you sure?", MsgStyle)
        ' A No answer leaves the application and all open child windows running.
        If DlgResponse = MsgBoxResult.Yes Then
            ' Application.Exit closes every open form, including the MDI children.
            Application.Exit()
        End If
    End Sub
End Class
