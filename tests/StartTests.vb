Imports System.Reflection

Public Class StartTests

    <Fact>
    Public Sub WizardOpensInTrialModeWithBothDatabaseTypes()
        ' Using disposes the wizard even when an assertion fails.
        Using frm As New CodeGen.Net.frmCodeGen
            frm.Show()
            ' A title ending in ": Trial Mode" is expected right after the first Show.
            Assert.EndsWith(": Trial Mode", frm.Text)
            Dim cbo As ComboBox = frm.cboDBType
            Assert.Contains("Microsoft Access", cbo.Items.Cast(Of Object).Select(Function(o) CStr(o)))
            Assert.Contains("MS SQL Server", cbo.Items.Cast(Of Object).Select(Function(o) CStr(o)))
        End Using
    End Sub

    <Fact>
    Public Sub MDIFormMenuHoldsEveryTableAndExit()
        Using frm As New Northwind_mdb.MDIForm
            ' The first top-level menu holds one item per table, with spaces in table names turned
            ' into underscores, and an Exit item.
            Dim texts = frm.Menu.MenuItems(0).MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text).ToList()
            For Each t In {"Categories", "Customers", "Employees", "Order_Details", "Orders", "Products", "Shippers", "Suppliers", "E&xit"}
                Assert.Contains(t, texts)
            Next
        End Using
    End Sub
End Class
