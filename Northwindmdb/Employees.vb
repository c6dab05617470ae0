' A Windows Forms detail screen that shows one Employees row held in a clsEmployees object and
' lets the user save it, delete it, open a blank form or open the list form. Setting KeyValue
' swaps in a new object and loads the row. The Load event then binds each text box to that object,
' so KeyValue must be set before the form loads, or Bind_Controls must run again. Each handler
' sends exceptions to UIErrorMessage and then resets the cursor.
Option Explicit On

Public Class Employees
    Inherits System.Windows.Forms.Form

    Public myEmployees As New clsEmployees
    ''' <summary>
    ''' Holds the key as text. While it is empty or Nothing, Len returns 0, the form treats the
    ''' record as new, and Save inserts instead of updating.
    ''' </summary>
    Private strKeyValue As String
    Public strKeyName As String = "EmployeeID"
    Public strKeyType As String = "Int32"
    Public strEntity As String = "Employees"

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Public Property KeyValue() As Long

        Get
            KeyValue = CLng(strKeyValue)
        End Get
        Set(ByVal Value As Long)
            strKeyValue = CStr(Value)

            ' A fresh object means no field from an earlier record survives. Any bindings made
            ' before this still point at the old object.
            myEmployees = New clsEmployees
            myEmployees.EmployeeID = CLng(strKeyValue)
            myEmployees.GetRecord()
        End Set
    End Property

    Private Sub Employees_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Bind_Controls()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Employees_Load")
        Finally
            ' Set cursor to normal
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub Bind_Controls()
        Try
            ' Clearing first lets Bind_Controls run again without binding one property twice,
            ' which WinForms rejects. Only top-level controls are cleared here, not controls
            ' nested in containers.
            For Each cntrl As Control In Me.Controls
                cntrl.DataBindings.Clear()
            Next
            ' The last argument is a type hint passed to SetFieldBindings. Both date boxes use
            ' "text", not a date hint.
            SetFieldBindings(Me.txtEmployeeID, Me.myEmployees, "EmployeeID", "EmployeeID", "long")
            SetFieldBindings(Me.txtLastName, Me.myEmployees, "LastName", "LastName", "text")
            SetFieldBindings(Me.txtFirstName, Me.myEmployees, "FirstName", "FirstName", "text")
            SetFieldBindings(Me.txtTitle, Me.myEmployees, "Title", "Title", "text")
            SetFieldBindings(Me.txtTitleOfCourtesy, Me.myEmployees, "TitleOfCourtesy", "TitleOfCourtesy", "text")
            SetFieldBindings(Me.txtBirthDate, Me.myEmployees, "BirthDate", "BirthDate", "text")
            SetFieldBindings(Me.txtHireDate, Me.myEmployees, "HireDate", "HireDate", "text")
            SetFieldBindings(Me.txtAddress, Me.myEmployees, "Address", "Address", "text")
            SetFieldBindings(Me.txtCity, Me.myEmployees, "City", "City", "text")
            SetFieldBindings(Me.txtRegion, Me.myEmployees, "Region", "Region", "text")
            SetFieldBindings(Me.txtPostalCode, Me.myEmployees, "PostalCode", "PostalCode", "text")
            SetFieldBindings(Me.txtCountry, Me.myEmployees, "Country", "Country", "text")
            SetFieldBindings(Me.txtHomePhone, Me.myEmployees, "HomePhone", "HomePhone", "text")
            SetFieldBindings(Me.txtExtension, Me.myEmployees, "Extension", "Extension", "text")
            SetFieldBindings(Me.txtNotes, Me.myEmployees, "Notes", "Notes", "text")
            SetFieldBindings(Me.txtReportsTo, Me.myEmployees, "ReportsTo", "ReportsTo", "long")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Employees_Bind_Controls_Click")
        Finally
            ' Set cursor to normal
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Employees_cmdClose_Click")
        Finally
            ' Set cursor to normal
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The key goes in as text with its type name "Int32". For a record that was never
            ' saved, strKeyValue is still empty.
            FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue, strKeyType)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Employees_cmdDelete_Click")
        Finally
            ' Set cursor to normal
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' The new form is shown without setting KeyValue, so its key stays empty and its first
            ' save inserts. This form stays open.
            Dim frm As New Employees
            frm.Show()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Employees_cmdNew_Click")
        Finally
            ' Set cursor to normal
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            Dim frm As New EmployeesList
            frm.Show()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Employees_cmdAll_Click")
        Finally
            ' Set cursor to normal
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' This commits the edit still pending in the focused box to myEmployees. Without it,
            ' the last typed change could be left out of the update or insert.
            Me.BindingContext(myEmployees).EndCurrentEdit()
            If Len(strKeyValue) > 0 Then
                myEmployees.UpdateRecord()
            Else
                myEmployees.InsertRecord()
                ' The key is read back from the object after InsertRecord, so strKeyValue is no
                ' longer empty and the next click takes the UpdateRecord branch.
                strKeyValue = CStr(myEmployees.EmployeeID)
                ' The key box shows the key that the insert got, so the next save keeps it.
                txtEmployeeID.Text = strKeyValue
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Employees_cmdSearch_Click")
        Finally
            ' Set cursor to normal
            Cursor.Current = Cursors.Default
        End Try
    End Sub

End Class
