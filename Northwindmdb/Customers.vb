' A Windows form that shows and edits one customer record held in a clsCustomers object, with each
' text box bound to one of that object's properties. Setting KeyValue loads the record by
' CustomerID, and Bind_Controls, run on Load, attaches the text boxes to the current object. Save
' first pushes pending control edits into the object, then updates when a key is known or inserts
' and keeps the new ID otherwise. Every handler passes exceptions to UIErrorMessage and restores
' the default cursor in its Finally block.
Imports System.Data.OleDb
Imports System.Windows.Forms.BindingContext
Public Class Customers

    Public myCustomers As New clsCustomers
    ''' <summary>
    ''' Empty until a record is loaded or inserted; cmdSave reads it through KeyValue to choose
    ''' between update and insert.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' Key name, key type and entity name are passed together with strKeyValue to
    ''' FormDetail_DeleteEntity.
    ''' </summary>
    Public strKeyName As String = "CustomerID"
    Public strKeyType As String = "String"
    Public strEntity As String = "Customers"

    'Concerning the Customers object, the entity contains...
    '------------------------------------------------------
    'CustomerID
    'CompanyName
    'ContactName
    'ContactTitle
    'Address
    'City
    'Region
    'PostalCode
    'Country
    'Phone
    'Fax

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Public Property KeyValue() As String

        Get
            Return Me.strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value

            ' A fresh object is created for each key so no values from an earlier record remain;
            ' controls bound before this point still refer to the old instance until Bind_Controls
            ' runs again.
            myCustomers = New clsCustomers
            myCustomers.CustomerID = strKeyValue
            myCustomers.GetRecord()
        End Set
    End Property
    Private Sub Customers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set up the bindings
        Try
            Call Bind_Controls()


        Catch ex As Exception
            UIErrorMessage(Me, ex, "Customers_Load")

        Finally
            ' Runs whether or not binding failed, so the cursor is always reset.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub Bind_Controls()

        Dim clctl As Control
        Try
            ' this loop clears any existing bindings.
            ' It is good practice to clear existing bindings and then updated with the
            ' current values each time new record is requested.
            For Each clctl In Me.Controls
                ' Adding a second binding to the same control property raises an error in Windows
                ' Forms, so clearing first lets Bind_Controls be called repeatedly.
                clctl.DataBindings.Clear()
            Next

            ' Call function in P3_UI_Module to set fields bindings
            SetFieldBindings(txtCustomerID, myCustomers, "CustomerID", "CustomerID", "text")
            SetFieldBindings(txtCompanyName, myCustomers, "CompanyName", "CompanyName", "text")
            SetFieldBindings(txtContactName, myCustomers, "ContactName", "ContactName", "text")
            SetFieldBindings(txtContactTitle, myCustomers, "ContactTitle", "ContactTitle", "text")
            SetFieldBindings(txtAddress, myCustomers, "Address", "Address", "text")
            SetFieldBindings(txtCity, myCustomers, "City", "City", "text")
            SetFieldBindings(txtRegion, myCustomers, "Region", "Region", "text")
            SetFieldBindings(txtPostalCode, myCustomers, "PostalCode", "PostalCode", "text")
            SetFieldBindings(txtCountry, myCustomers, "Country", "Country", "text")
            SetFieldBindings(txtPhone, myCustomers, "Phone", "Phone", "text")
            SetFieldBindings(txtFax, myCustomers, "Fax", "Fax", "text")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Customers_Bind_Controls_Click")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Customers_cmdClose_Click")

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' On a form that has never been saved strKeyValue is still empty, and that empty key
            ' is what gets passed.
            Call FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue, strKeyType)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Customers_cmdDelete_Click")

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' The new form has no KeyValue set, so a save there takes the insert path.
            Dim frmNew As New Customers

            frmNew.Show()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Customers_cmdNew_Click")

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            Dim FrmList As New CustomersList

            FrmList.Show()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Customers_cmdAll_Click")

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Commits values still held in the bound text boxes into myCustomers; without it the
            ' field being edited could be left out of the save.
            BindingContext(myCustomers).EndCurrentEdit()
            ' For example, a form opened with KeyValue "ABCDE" has length 5 and updates, while a
            ' blank form has length 0 and inserts.
            If Len(KeyValue) > 0 Then
                myCustomers.UpdateRecord()
            Else
                myCustomers.InsertRecord()
                ' Assigns the field directly rather than the KeyValue property, so the record is
                ' not reloaded and rebound, while the next save still takes the update path.
                strKeyValue = myCustomers.CustomerID
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Customers_cmdSearch_Click")

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
End Class
