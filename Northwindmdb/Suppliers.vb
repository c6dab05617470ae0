' A detail form for one supplier, kept in a clsSuppliers object whose fields are bound to the
' form's text boxes. Setting KeyValue loads a record into a fresh object. Load binds the boxes to
' whatever object mySuppliers holds then, so if KeyValue is set after load, Bind_Controls must run
' again or the boxes stay tied to the old object. Save first commits pending edits from the
' bindings, then updates or inserts depending on whether a key string is held. Each handler sends
' exceptions to UIErrorMessage with its own label and resets the cursor in Finally.
Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class Suppliers
    Inherits System.Windows.Forms.Form
    Public mySuppliers As New clsSuppliers
    ''' <summary>
    ''' Key kept as a string; Save treats an empty or unset value, which VB.Len counts as length 0,
    ''' as a record not yet stored.
    ''' </summary>
    Private strKeyValue As String
    Public strKeyName As String = "SupplierID" 'PK for Suppliers
    ''' <summary>
    ''' Passed with the entity and key names to the delete helper.
    ''' </summary>
    Public strKeyType As String = "Int32" 'Long
    Public strEntity As String = "Suppliers"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Property KeyValue() As Long
        Get
            Return CLng(strKeyValue)
        End Get
        Set(ByVal Value As Long)
            strKeyValue = CStr(Value)
            ' A new object per key, so no value from an earlier record stays; setting 7 creates
            ' it, sets SupplierID to 7 and then calls GetRecord.
            mySuppliers = New clsSuppliers
            mySuppliers.SupplierID = CLng(strKeyValue)
            mySuppliers.GetRecord()
        End Set
    End Property

    Private Sub Suppliers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call Bind_Controls()
        Catch exp As Exception
            UIErrorMessage(Me, exp, "Suppliers_Load")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

#Region " Binding Controls and objects "
    Public Sub Bind_Controls()
        Try

            Dim ctrl As System.Windows.Forms.Control
            'Unbind the controls
            For Each ctrl In Controls
                ctrl.DataBindings.Clear()
            Next
            Call SetFieldBindings(txtSupplierID, mySuppliers, "SupplierID", "SupplierID", "long")
            Call SetFieldBindings(txtCompanyName, mySuppliers, "CompanyName", "CompanyName", "text")
            Call SetFieldBindings(txtContactName, mySuppliers, "ContactName", "ContactName", "text")
            Call SetFieldBindings(txtContactTitle, mySuppliers, "ContactTitle", "ContactTitle", "text")
            Call SetFieldBindings(txtAddress, mySuppliers, "Address", "Address", "text")
            Call SetFieldBindings(txtCity, mySuppliers, "City", "City", "text")
            Call SetFieldBindings(txtRegion, mySuppliers, "Region", "Region", "text")
            Call SetFieldBindings(txtPostalCode, mySuppliers, "PostalCode", "PostalCode", "text")
            Call SetFieldBindings(txtCountry, mySuppliers, "Country", "Country", "text")
            Call SetFieldBindings(txtPhone, mySuppliers, "Phone", "Phone", "text")
            Call SetFieldBindings(txtFax, mySuppliers, "Fax", "Fax", "text")
            Call SetFieldBindings(txtHomePage, mySuppliers, "HomePage", "HomePage", "text")
        Catch exp As Exception
            UIErrorMessage(Me, exp, "Suppliers_Bind_Controls_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

#End Region

#Region "  Standard Button "

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch exp As Exception
            UIErrorMessage(Me, exp, "Suppliers_cmdClose_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' Passes the key string as held, which is empty on a form whose record was never
            ' saved.
            Call FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue, strKeyType)
        Catch exp As Exception
            UIErrorMessage(Me, exp, "Suppliers_cmdDelete_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' The new form gets no key, so its first Save inserts.
            Dim frmMy As New Suppliers
            frmMy.Show()
        Catch exp As Exception
            UIErrorMessage(Me, exp, "Suppliers_cmdNew_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            Dim frmMySuppliers As New SuppliersList
            frmMySuppliers.Show()
        Catch exp As Exception
            UIErrorMessage(Me, exp, "Suppliers_cmdAll_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Pushes the value still being edited in a bound box into mySuppliers; without it the
            ' last change could miss the save.
            Me.BindingContext(mySuppliers).EndCurrentEdit()
            ' strKeyValue is set by the KeyValue setter or by the first insert, so a form opened
            ' without a key (for example from New) has an empty key and Save inserts; once a key is
            ' set, Save updates that record.
            If VB.Len(strKeyValue) > 0 Then
                mySuppliers.UpdateRecord()
            Else
                mySuppliers.InsertRecord()
                ' Reads back the SupplierID the insert left on the object, so later saves on this
                ' form update instead of inserting again.
                strKeyValue = CStr(mySuppliers.SupplierID)
                ' The key box shows the key that the insert got, so the next save keeps it.
                txtSupplierID.Text = strKeyValue
            End If
        Catch exp As Exception
            UIErrorMessage(Me, exp, "Suppliers_cmdSearch_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

#End Region

End Class
