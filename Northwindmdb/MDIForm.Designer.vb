Partial Public Class MDIForm
	Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose
			End If
        End If
		MyBase.Dispose(disposing)
	End Sub
	
    'Required by the Win Form Designer
    Private components As System.ComponentModel.IContainer
	
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents cmdIndex As System.Windows.Forms.MenuItem
    Friend WithEvents cmdExit As System.Windows.Forms.MenuItem
    Friend WithEvents myCategories As System.Windows.Forms.MenuItem
    Friend WithEvents myCustomers As System.Windows.Forms.MenuItem
    Friend WithEvents myEmployees As System.Windows.Forms.MenuItem
    Friend WithEvents myOrder_Details As System.Windows.Forms.MenuItem
    Friend WithEvents myOrders As System.Windows.Forms.MenuItem
    Friend WithEvents myProducts As System.Windows.Forms.MenuItem
    Friend WithEvents myShippers As System.Windows.Forms.MenuItem
    Friend WithEvents mySuppliers As System.Windows.Forms.MenuItem
    Friend WithEvents cmdSearch As System.Windows.Forms.MenuItem
    'NOTE: The following procedure is required by the Win Form Designer
    'It can be modified using the Win Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.cmdIndex = New System.Windows.Forms.MenuItem()
        Me.cmdExit = New System.Windows.Forms.MenuItem()
        Me.myCategories = New System.Windows.Forms.MenuItem()
        Me.myCustomers = New System.Windows.Forms.MenuItem()
        Me.myEmployees = New System.Windows.Forms.MenuItem()
        Me.myOrder_Details = New System.Windows.Forms.MenuItem()
        Me.myOrders = New System.Windows.Forms.MenuItem()
        Me.myProducts = New System.Windows.Forms.MenuItem()
        Me.myShippers = New System.Windows.Forms.MenuItem()
        Me.mySuppliers = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.cmdSearch = New System.Windows.Forms.MenuItem()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.myCategories, Me.myCustomers, Me.myEmployees, Me.myOrder_Details, Me.myOrders, Me.myProducts, Me.myShippers, Me.mySuppliers, Me.MenuItem7, Me.cmdExit})
        Me.MenuItem1.Text = "File"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmdIndex, Me.cmdSearch})
        Me.MenuItem2.Text = "Help"
        '
        'cmdIndex
        '
        Me.cmdIndex.Index = 0
        Me.cmdIndex.Text = "Index"
        '
        'cmdExit
        '
        Me.cmdExit.Index = 9
        Me.cmdExit.Text = "E&xit"
        '
        'myCategories
        '
        Me.myCategories.Index = 0
        Me.myCategories.Text = "Categories"
        '
        'myCustomers
        '
        Me.myCustomers.Index = 1
        Me.myCustomers.Text = "Customers"
        '
        'myEmployees
        '
        Me.myEmployees.Index = 2
        Me.myEmployees.Text = "Employees"
        '
        'myOrder_Details
        '
        Me.myOrder_Details.Index = 3
        Me.myOrder_Details.Text = "Order_Details"
        '
        'myOrders
        '
        Me.myOrders.Index = 4
        Me.myOrders.Text = "Orders"
        '
        'myProducts
        '
        Me.myProducts.Index = 5
        Me.myProducts.Text = "Products"
        '
        'myShippers
        '
        Me.myShippers.Index = 6
        Me.myShippers.Text = "Shippers"
        '
        'mySuppliers
        '
        Me.mySuppliers.Index = 7
        Me.mySuppliers.Text = "Suppliers"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 8
        Me.MenuItem7.Text = "-"
        '
        'cmdSearch
        '
        Me.cmdSearch.Index = 1
        Me.cmdSearch.Shortcut = System.Windows.Forms.Shortcut.CtrlShiftF2
        Me.cmdSearch.Text = "Search"
        '
        'MDIForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(648, 385)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu1
        Me.Name = "MDIForm"
        Me.Text = "Northwind_mdb"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized

    End Sub

End Class
