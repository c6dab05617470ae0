Public Class Shippers : Inherits System.Windows.Forms.Form

#Region " Class variables "
    Public myShippers As New clsShippers
    Private strKeyValue As String
    ''' <summary>
    ''' These three values name the table, key column and key type passed to the delete helper with
    ''' the key text.
    ''' </summary>
    Public strKeyName As String = "ShipperID"
    Public strKeyType As String = "Int32"
    Public strEntity As String = "Shippers"
#End Region

#Region " Constructor "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
#End Region

#Region " KeyValue "
    Public Property KeyValue() As Long
        Get
            KeyValue = CLng(strKeyValue)
        End Get
        Set(ByVal Value As Long)
            strKeyValue = CStr(Value)
            ' Setting the key replaces myShippers with a freshly loaded record. Bind_Controls
            ' binds whatever object myShippers holds when it runs, so set KeyValue before the form
            ' loads, or call Bind_Controls again afterwards.
            myShippers = New clsShippers
            myShippers.ShipperID = CLng(strKeyValue)
            myShippers.GetRecord()
        End Set
    End Property
#End Region

#Region " Shippers_Load "
    Private Sub Shippers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            'Note - all custom code must go between the Begin and End Update lines.
            '#Begin Update - don't remove this line...

            Bind_Controls()

            '#End Update - don't remove this line...

            'Note - all custom code must go above this line.

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Shippers_Load")
        Finally
            ' Reset in Finally so the default cursor comes back whether loading succeeds or fails.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
#End Region

#Region " Bind_Controls_Click "
    Public Sub Bind_Controls()

        Dim c As System.Windows.Forms.Control

        Try

            For Each c In Me.Controls
                c.DataBindings.Clear()
            Next

            ' ShipperID is bound as "long" to match the numeric key; the other fields are bound as
            ' text.
            SetFieldBindings(txtShipperID, myShippers, "ShipperID", "ShipperID", "long")
            SetFieldBindings(txtCompanyName, myShippers, "CompanyName", "CompanyName", "text")
            SetFieldBindings(txtPhone, myShippers, "Phone", "Phone", "text")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Shippers_Bind_Controls_Click")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
#End Region

#Region " cmdClose "
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Try
            'Note - all custom code must go between the Begin and End Update lines.
            '#Begin Update - don't remove this line...

            Me.Close()

            '#End Update - don't remove this line...

            'Note - all custom code must go above this line.

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Shippers_cmdClose_Click")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
#End Region

#Region " cmdDelete "
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try
            'Note - all custom code must go between the Begin and End Update lines.
            '#Begin Update - don't remove this line...

            FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue, strKeyType)

            '#End Update - don't remove this line...

            'Note - all custom code must go above this line.

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Shippers_cmdDelete_Click")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
#End Region

#Region " cmdNew "
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        Try
            'Note - all custom code must go between the Begin and End Update lines.
            '#Begin Update - don't remove this line...

            Dim myForm As New Shippers
            ' Opens a separate blank window and leaves this one and its record unchanged.
            myForm.Show()

            '#End Update - don't remove this line...

            'Note - all custom code must go above this line.

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Shippers_cmdNew_Click")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
#End Region

#Region " cmdAll "
    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click

        Try
            'Note - all custom code must go between the Begin and End Update lines.
            '#Begin Update - don't remove this line...

            Dim myForm As New ShippersList()
            myForm.Show()

            '#End Update - don't remove this line...

            'Note - all custom code must go above this line.

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Shippers_cmdAll_Click")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
#End Region

#Region " Save_Click "
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Try
            ' Push any pending edit from the focused text box into myShippers first, or the value
            ' typed last may not reach the record being saved.
            BindingContext(myShippers).EndCurrentEdit()
            ' An empty key means no existing record was loaded, so the data is inserted. A window
            ' opened with New, or without KeyValue ever being set, always inserts.
            If Len(strKeyValue) > 0 Then
                myShippers.UpdateRecord()
            Else
                myShippers.InsertRecord()
                strKeyValue = CStr(myShippers.ShipperID)
                ' The key box shows the key that the insert got, so the next save keeps it.
                txtShipperID.Text = strKeyValue
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Shippers_cmdSearch_Click")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
#End Region

End Class
