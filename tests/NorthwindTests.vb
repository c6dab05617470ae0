Imports Northwind_mdb

''' <summary>The Northwind sample program's jobs, on a fresh copy of the sample beside the program.</summary>
Public Class NorthwindTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own MDI parent, built before
    ''' the constructor copies the sample.
    ''' </summary>
    Private ReadOnly mdi As New MDIForm()

    Public Sub New()
        ' The sample must be copied beside the program before Show, because the form and its lists
        ' read the database there.
        FreshSampleBesideProgram()
        mdi.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposes the MDI parent after each test, whatever children it still holds.
        mdi.Dispose()
    End Sub

    Private Function Rows(ByVal sql As String) As DataRowCollection
        ' A new Northwind_mdb DataLib with its default connection reads what the program actually
        ' stored, apart from any form's state.
        Return New DataLib().GetDataTable(sql).Rows
    End Function

    Private Function Texts(ByVal item As ListViewItem) As String()
        ' SubItems(0) is the item's own text, so the array holds every column, the first one
        ' included.
        Return item.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()
    End Function

    <Fact>
    Public Sub MenuOpensListInsideMDIFormAndRefreshReloads()
        mdi.myCustomers.PerformClick()
        Dim list As CustomersList = Assert.IsType(Of CustomersList)(mdi.MdiChildren.Single())
        Assert.Equal(4, list.lvwCustomers.Items.Count)
        ' One column for each Customers field.
        Assert.Equal(11, list.lvwCustomers.Columns.Count)
        ' The empty seventh entry shows that an empty field is displayed as an empty string.
        Assert.Equal({"ALFKI", "Alfreds Futterkiste", "Maria Anders", "Sales Representative", "Obere Str. 57", "Berlin", "", "12209", "Germany", "030-0074321", "030-0076545"}, Texts(list.lvwCustomers.Items(0)))
        Assert.Equal("4 record(s)", list.lblTotal.Text)
        ' The row is deleted behind the form's back, so only Refresh can make the change visible.
        Call New DataLib().ExecuteSQL("DELETE FROM Customers WHERE CustomerID = 'TOMSP'")
        list.cmdRefresh.PerformClick()
        Assert.Equal("3 record(s)", list.lblTotal.Text)
        Assert.Equal(3, list.lvwCustomers.Items.Count)
        ' The column count stays at 11 after Refresh, so reloading does not add the columns a
        ' second time.
        Assert.Equal(11, list.lvwCustomers.Columns.Count)
    End Sub

    <Fact>
    Public Sub DetailShowsTheSelectedRecord()
        mdi.myOrders.PerformClick()
        Dim list As OrdersList = mdi.MdiChildren.OfType(Of OrdersList).Single()
        ' With nothing selected, Detail shows this single message and opens no form.
        Assert.Equal({"Please select a record to view!"}, Answering(DialogResult.OK, Sub() list.cmdDetail.PerformClick()))
        list.lvwOrders.Items(0).Selected = True
        list.cmdDetail.PerformClick()
        ' The detail form opens as another MDI child of the same parent.
        Dim detail As Orders = mdi.MdiChildren.OfType(Of Orders).Single()
        Assert.Equal("10248", detail.txtOrderID.Text)
        Assert.Equal("VINET", detail.txtCustomerID.Text)
        ' The text is parsed before comparing, so the display format does not matter; the same
        ' goes for Freight below.
        Assert.Equal(#7/4/1996#, CDate(detail.txtOrderDate.Text))
        Assert.Equal(32.38, CDbl(detail.txtFreight.Text))
    End Sub

    <Fact>
    Public Sub EditAndSaveKeepsMoneyAndYesNo()
        mdi.myProducts.PerformClick()
        Dim list As ProductsList = mdi.MdiChildren.OfType(Of ProductsList).Single()
        list.lvwProducts.Items(0).Selected = True
        list.cmdDetail.PerformClick()
        Dim detail As Products = mdi.MdiChildren.OfType(Of Products).Single()
        detail.txtProductName.Text = "Chai Tea"
        detail.chkDiscontinued.Checked = True
        ' An empty list means saving showed no message box at all.
        Assert.Empty(Answering(DialogResult.OK, Sub() detail.cmdSave.PerformClick()))
        list.cmdRefresh.PerformClick()
        ' Price is shown with FormatCurrency in the current culture, and the Yes/No field as
        ' "True".
        Assert.Equal({"1", "Chai Tea", "1", "1", "10 boxes x 20 bags", FormatCurrency(18), "39", "0", "10", "True"}, Texts(list.lvwProducts.Items(0)))
        Dim row As DataRow = Rows("SELECT * FROM Products WHERE ProductID = 1")(0)
        ' The database keeps the Decimal 18 and the Boolean True, so the display formatting does
        ' not leak into what is stored.
        Assert.Equal(18D, row("UnitPrice"))
        Assert.Equal(True, row("Discontinued"))
    End Sub

    <Fact>
    Public Sub EditAndSaveKeepsDatesAndAnEmptyDate()
        ' The form is opened on its own, not as an MDI child, and KeyValue is set before Show so
        ' that loading reads order 10250.
        Dim detail As New Orders()
        detail.KeyValue = 10250
        detail.Show()
        detail.txtShipCity.Text = "Hamburg"
        Assert.Empty(Answering(DialogResult.OK, Sub() detail.cmdSave.PerformClick()))
        Dim row As DataRow = Rows("SELECT * FROM Orders WHERE OrderID = 10250")(0)
        Assert.Equal("Hamburg", row("ShipCity"))
        Assert.Equal(#7/8/1996#, row("OrderDate"))
        ' Saving must keep the empty ShippedDate as DBNull, not store a zero date.
        Assert.Equal(DBNull.Value, row("ShippedDate"))
        Assert.Equal(65.83D, row("Freight"))
    End Sub

    <Fact>
    Public Sub NewRecordIsStoredWithTheKeyTypedIn()
        mdi.myCustomers.PerformClick()
        Dim list As CustomersList = mdi.MdiChildren.OfType(Of CustomersList).Single()
        list.cmdNew.PerformClick()
        ' The new-record form is found among all open forms rather than among MdiChildren.
        Dim detail As Customers = Application.OpenForms.OfType(Of Customers).Single()
        Assert.Equal("", detail.txtCustomerID.Text)
        ' The Customers key is text, typed by the user rather than generated.
        detail.txtCustomerID.Text = "QUICK"
        detail.txtCompanyName.Text = "QUICK-Stop"
        detail.txtCity.Text = "Cunewalde"
        Assert.Empty(Answering(DialogResult.OK, Sub() detail.cmdSave.PerformClick()))
        detail.txtCompanyName.Text = "QUICK-Stop Cunewalde"
        ' The second save on the same form must update the record it just inserted; the count of 5
        ' below proves no second row was added.
        Assert.Empty(Answering(DialogResult.OK, Sub() detail.cmdSave.PerformClick()))
        list.cmdRefresh.PerformClick()
        Assert.Equal("5 record(s)", list.lblTotal.Text)
        Assert.Equal("QUICK-Stop Cunewalde", Rows("SELECT CompanyName FROM Customers WHERE CustomerID = 'QUICK'")(0)(0))
    End Sub

    <Fact>
    Public Sub NewRecordGetsTheNextAutoNumber()
        Dim detail As New Employees()
        detail.Show()
        detail.txtLastName.Text = "Peacock"
        detail.txtFirstName.Text = "Margaret"
        detail.txtBirthDate.Text = "9/19/1958"
        detail.txtHireDate.Text = "5/3/1993"
        detail.txtReportsTo.Text = "2"
        ' The first save inserts the record. The second save, after the Title change, must update
        ' that same row.
        Assert.Empty(Answering(DialogResult.OK, Sub() detail.cmdSave.PerformClick()))
        detail.txtTitle.Text = "Sales Representative"
        Assert.Empty(Answering(DialogResult.OK, Sub() detail.cmdSave.PerformClick()))
        ' The sample's three employees plus the new one.
        Assert.Equal(4, Rows("SELECT * FROM Employees").Count)
        ' The autonumber hands the new employee ID 4.
        Dim row As DataRow = Rows("SELECT * FROM Employees WHERE EmployeeID = 4")(0)
        Assert.Equal("Peacock", row("LastName"))
        Assert.Equal("Sales Representative", row("Title"))
        Assert.Equal(#9/19/1958#, row("BirthDate"))
        Assert.Equal(2, row("ReportsTo"))
        ' The confirmation quotes the new key 4, and answering Yes deletes the row.
        Assert.Equal({"Delete record [4] are you sure?"}, Answering(DialogResult.Yes, Sub() detail.cmdDelete.PerformClick()))
        Assert.Equal(3, Rows("SELECT * FROM Employees").Count)
    End Sub

    <Fact>
    Public Sub DeleteFromListAfterConfirmation()
        mdi.myCustomers.PerformClick()
        Dim list As CustomersList = mdi.MdiChildren.OfType(Of CustomersList).Single()
        ' With nothing selected, the confirmation comes first and the "select a record" message
        ' second, so the order of the two is fixed.
        Assert.Equal({"Delete selected record (s) are you sure?", "Please select a record to delete!"}, Answering(DialogResult.Yes, Sub() list.cmdDelete.PerformClick()))
        list.lvwCustomers.Items(0).Selected = True
        ' Answering No leaves all four customers in place.
        Assert.Equal({"Delete selected record (s) are you sure?"}, Answering(DialogResult.No, Sub() list.cmdDelete.PerformClick()))
        Assert.Equal(4, list.lvwCustomers.Items.Count)
        Assert.Equal({"Delete selected record (s) are you sure?"}, Answering(DialogResult.Yes, Sub() list.cmdDelete.PerformClick()))
        Assert.Equal(3, list.lvwCustomers.Items.Count)
        Assert.Empty(Rows("SELECT * FROM Customers WHERE CustomerID = 'ALFKI'"))
    End Sub

    <Fact>
    Public Sub OrderLinesAreOpenedSavedAndDeletedOneByOne()
        mdi.myOrder_Details.PerformClick()
        Dim list As Order_DetailsList = mdi.MdiChildren.OfType(Of Order_DetailsList).Single()
        ' Items(4) is the fifth line of the list, order 10250 with product 5.
        list.lvwOrder_Details.Items(4).Selected = True
        list.cmdDetail.PerformClick()
        Dim detail As Order_Details = mdi.MdiChildren.OfType(Of Order_Details).Single()
        ' UnitPrice goes through CDec and CStr so that the currency formatting of the text box is
        ' not compared.
        Assert.Equal({"10250", "5", "7.70", "0.15"}, {detail.txtOrderID.Text, detail.txtProductID.Text, CStr(CDec(detail.txtUnitPrice.Text)), detail.txtDiscount.Text})
        detail.txtQuantity.Text = "12"
        Assert.Empty(Answering(DialogResult.OK, Sub() detail.cmdSave.PerformClick()))
        ' Only the chosen line changes: product 5 now has 12, and product 4 of the same order
        ' keeps 15.
        Assert.Equal({15L, 12L}, Rows("SELECT Quantity FROM [Order Details] WHERE OrderID = 10250 ORDER BY ProductID").Cast(Of DataRow).Select(Function(r) CLng(r(0))))
        Assert.Equal(0.15, Rows("SELECT Discount FROM [Order Details] WHERE ProductID = 5")(0)(0))
        ' The message names only the OrderID, yet the check below shows that the line for product
        ' 4 survives.
        Assert.Equal({"Delete record [10250] are you sure?"}, Answering(DialogResult.Yes, Sub() detail.cmdDelete.PerformClick()))
        Assert.True(detail.IsDisposed)
        ' Only product 5's line was deleted, so the delete used both key columns.
        Assert.Equal({4L}, Rows("SELECT ProductID FROM [Order Details] WHERE OrderID = 10250").Cast(Of DataRow).Select(Function(r) CLng(r(0))))
        list.lvwOrder_Details.Items(0).Selected = True
        ' Deleting the first list item removes one line of order 10248, leaving product 2.
        Assert.Equal({"Delete selected record (s) are you sure?"}, Answering(DialogResult.Yes, Sub() list.cmdDelete.PerformClick()))
        Assert.Equal({2L}, Rows("SELECT ProductID FROM [Order Details] WHERE OrderID = 10248").Cast(Of DataRow).Select(Function(r) CLng(r(0))))
        Assert.Equal(3, list.lvwOrder_Details.Items.Count)
    End Sub

    <Fact>
    Public Sub SaveUnderACommaDecimalCultureKeepsTheFraction()
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' German culture uses a comma as the decimal separator.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Dim product As New Products()
            product.KeyValue = 1
            product.Show()
            ' Under de-DE the text "18,5" means 18.5, and the save must store that value.
            product.txtUnitPrice.Text = "18,5"
            Assert.Empty(Answering(DialogResult.OK, Sub() product.cmdSave.PerformClick()))
            Dim order As New Orders()
            order.KeyValue = 10248
            order.Show()
            order.txtFreight.Text = "40,25"
            Assert.Empty(Answering(DialogResult.OK, Sub() order.cmdSave.PerformClick()))
        Finally
            ' The culture is restored before the asserts, even when a save fails.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        ' The stored values are exact decimals, with the fraction kept.
        Assert.Equal(18.5D, Rows("SELECT UnitPrice FROM Products WHERE ProductID = 1")(0)(0))
        Assert.Equal(40.25D, Rows("SELECT Freight FROM Orders WHERE OrderID = 10248")(0)(0))
    End Sub

    <Fact>
    Public Sub ModuleAndDataLibHelpers()
        Dim db As New DataLib()
        Dim ds As New DataSet()
        Assert.True(db.FillDataset("SELECT * FROM Shippers", ds, "Shippers"))
        Assert.Equal(3, ds.Tables("Shippers").Rows.Count)
        ' The command is only built here; the count of 3 taken before ExecuteNonQuery shows that
        ' nothing has run yet.
        Dim cmd As IDbCommand = db.GetSQLCommand("DELETE FROM Shippers WHERE ShipperID = 3")
        Assert.Equal(3, Rows("SELECT * FROM Shippers").Count)
        cmd.ExecuteNonQuery()
        Assert.Equal(2, Rows("SELECT * FROM Shippers").Count)
        Dim form As New Form()
        form.Show()
        ' The text reflects the first row of the three-row table.
        Assert.Equal("Record 1 of 3", ShowCurrentRecordNumber(ds.Tables("Shippers"), form))
        ' The key goes in as a string with its type name. The single question is answered Yes, the
        ' helper returns True and closes the form it was given.
        Assert.Single(Answering(DialogResult.Yes, Sub() Assert.True(FormDetail_DeleteEntity(form, "Shippers", "ShipperID", "2", "Int32"))))
        Assert.True(form.IsDisposed)
        ' Shippers 3 and 2 are gone, leaving 1.
        Assert.Equal(1, Rows("SELECT * FROM Shippers").Count)
        ' The next-ID helpers return 4 for employees and 10251 for orders; the order-details
        ' helper also returns 10251.
        Assert.Equal({"4", "10251", "10251"}, {New clsEmployees().SetEmployeesID(), New clsOrders().SetOrdersID(), New clsOrder_Details().SetOrder_DetailsID()})
        ' SetCustomersID throws, and its message starts with the class and method prefix.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() New clsCustomers().SetCustomersID())
        Assert.StartsWith("classCustomers::SetCustomers::", ex.Message)
    End Sub

    <Fact>
    Public Sub DetailButtonsListCloseAndExitAsks()
        mdi.myShippers.PerformClick()
        Dim list As ShippersList = mdi.MdiChildren.OfType(Of ShippersList).Single()
        list.lvwShippers.Items(0).Selected = True
        list.cmdDetail.PerformClick()
        Dim detail As Shippers = mdi.MdiChildren.OfType(Of Shippers).Single()
        ' New opens another Shippers form with empty fields, so the newest one is found with
        ' Last().
        detail.cmdNew.PerformClick()
        Assert.Equal("", Application.OpenForms.OfType(Of Shippers).Last().txtCompanyName.Text)
        ' All opens another ShippersList, which shows all three shippers.
        detail.cmdAll.PerformClick()
        Assert.Equal(3, Application.OpenForms.OfType(Of ShippersList).Last().lvwShippers.Items.Count)
        detail.cmdClose.PerformClick()
        Assert.True(detail.IsDisposed)
        list.cmdClose.PerformClick()
        Assert.True(list.IsDisposed)
        ' Exit asks before quitting; answering No leaves the MDI parent visible.
        Dim asked As List(Of String) = Answering(DialogResult.No, Sub() mdi.cmdExit.PerformClick())
        Assert.StartsWith("Quit application [", asked.Single())
        Assert.True(mdi.Visible)
    End Sub
End Class
