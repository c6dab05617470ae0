Imports System.Data.SqlClient
Imports System.Security

''' <summary>
''' Detail form for one order, with its text boxes bound to the clsOrders instance in myOrders.
''' </summary>
Public Class Orders
    Inherits System.Windows.Forms.Form

    ' declare a local clsOrders variable
    Public myOrders As New clsOrders()

    ' define local variables to maintain key value
    Private strKeyValue As String
    ''' <summary>
    ''' Passed with strKeyValue to FormDetail_DeleteEntity when Delete is clicked.
    ''' </summary>
    Public strKeyName As String = "OrderID"
    Public strKeyType As String = "Int32"
    Public strEntity As String = "Orders"


#Region " Standard Form Code "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ' count on KeyValue property to set KeyField
    Public Property KeyValue() As Long
        Get
            Return CLng(strKeyValue)
        End Get
        Set(ByVal Value As Long)
            ' Setting a key replaces myOrders with a new clsOrders and calls GetRecord on it.
            ' Controls bind only in Load, so set KeyValue before the form is shown, or the boxes
            ' stay bound to the earlier instance.
            strKeyValue = CStr(Value)
            myOrders = New clsOrders
            myOrders.OrderID = CLng(strKeyValue)
            myOrders.GetRecord()
        End Set
    End Property

    Private Sub Orders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception is shown through UIErrorMessage rather than raised, and Finally restores
        ' the default cursor either way.
        Try
            ' populate the controls
            Call Bind_Controls()

        Catch exp As Exception
            ' show the error
            UIErrorMessage(Me, exp, "Orders_Load")

        Finally
            ' set cursor back to default
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub Bind_Controls()
        Try
            ' first clear any previous control bindings
            For Each myControl As Control In Me.Controls
                ' clear the control binding
                myControl.DataBindings.Clear()
            Next
            ' bind each textbox to the properties that we want
            SetFieldBindings(txtOrderID, myOrders, "OrderID", "OrderID", "long")
            SetFieldBindings(txtCustomerID, myOrders, "CustomerID", "CustomerID", "text")
            SetFieldBindings(txtEmployeeID, myOrders, "EmployeeID", "EmployeeID", "long")
            SetFieldBindings(txtOrderDate, myOrders, "OrderDate", "OrderDate", "text")
            SetFieldBindings(txtRequiredDate, myOrders, "RequiredDate", "RequiredDate", "text")
            SetFieldBindings(txtShippedDate, myOrders, "ShippedDate", "ShippedDate", "text")
            SetFieldBindings(txtShipVia, myOrders, "ShipVia", "ShipVia", "long")
            SetFieldBindings(txtFreight, myOrders, "Freight", "Freight", "money")
            SetFieldBindings(txtShipName, myOrders, "ShipName", "ShipName", "text")
            SetFieldBindings(txtShipAddress, myOrders, "ShipAddress", "ShipAddress", "text")
            SetFieldBindings(txtShipCity, myOrders, "ShipCity", "ShipCity", "text")
            SetFieldBindings(txtShipRegion, myOrders, "ShipRegion", "ShipRegion", "text")
            SetFieldBindings(txtShipPostalCode, myOrders, "ShipPostalCode", "ShipPostalCode", "text")
            SetFieldBindings(txtShipCountry, myOrders, "ShipCountry", "ShipCountry", "text")

        Catch exp As Exception
            ' show the error
            UIErrorMessage(Me, exp, "Orders_Bind_Controls_Click")

        Finally
            ' set cursor back do default
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            ' close the form
            Me.Close()

        Catch exp As Exception
            ' show the error
            UIErrorMessage(Me, exp, "Orders_cmdClose_Click")

        Finally
            ' set cursor back to default
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' With no key set, strKeyValue is Nothing and that is what gets passed.
            FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue, strKeyType)

        Catch exp As Exception
            ' show the error
            UIErrorMessage(Me, exp, "Orders_cmdDelete_Click")

        Finally
            ' set cursor back to default
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' Opens a separate form with no key, so its Save inserts; this form stays open with
            ' its own record.
            Dim newOrders As New Orders
            newOrders.Show()

        Catch exp As Exception
            ' show the error
            UIErrorMessage(Me, exp, "Orders_cmdNew_Click")

        Finally
            ' set cursor back to default
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            Dim MyOrdersList As New OrdersList
            MyOrdersList.Show()

        Catch exp As Exception
            ' show the error
            UIErrorMessage(Me, exp, "Orders_cmdAll_Click")

        Finally
            ' set cursor back to default
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The current edit is ended first so the value still in the focused text box reaches myOrders
    ''' before it is written.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            'End Edit
            BindingContext(myOrders).EndCurrentEdit()
            ' strKeyValue is filled through KeyValue or by the first insert, so a form opened without
            ' a key, such as one from New, inserts once and then updates that order.
            If Len(strKeyValue) > 0 Then
                ' record exists, so update it
                myOrders.UpdateRecord()

            Else
                ' new record
                myOrders.InsertRecord()
                strKeyValue = CStr(myOrders.OrderID)
                ' The key box shows the key that the insert got, so the next save keeps it.
                txtOrderID.Text = strKeyValue
            End If

        Catch exp As Exception
            ' show the error
            UIErrorMessage(Me, exp, "Orders_cmdSearch_Click")

        Finally
            ' set cursor back to default
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub
End Class
