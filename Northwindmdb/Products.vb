' Edits one product record in a form whose controls are tied to the clsProducts instance held in
' myProducts. Setting KeyValue stores the key as text, replaces myProducts and loads that record,
' and loading the form then binds each control to the current myProducts. Save first commits
' pending control edits, then updates when a key is stored, or inserts and keeps the new key when
' none is. Delete hands the stored key, key name, key type and entity name to a shared helper, and
' the New and All buttons open a fresh Products or ProductsList form. Every handler reports
' failures through UIErrorMessage and resets the cursor.
Partial Public Class Products
    Inherits System.Windows.Forms.Form

    Public myProducts As New clsProducts
    ''' <summary>
    ''' The key is kept as text and stays unset until KeyValue is assigned or the first save
    ''' inserts; cmdSave_Click tests its length to choose update or insert.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' These three values are used only by the delete handler, naming the key column, its type and
    ''' the entity.
    ''' </summary>
    Public strKeyName As String = "ProductID"
    Public strKeyType As String = "Int32"
    Public strEntity As String = "Products"

    ''' <summary>
    ''' Assign this before the form loads, because Bind_Controls ties controls to whichever
    ''' myProducts exists when it runs, so a later assignment leaves them on the old instance until
    ''' Bind_Controls runs again.
    ''' </summary>
    Public Property KeyValue() As Long
        Get
            Return CLng(strKeyValue)
        End Get
        Set(ByVal Value As Long)
            ' For a value of 42 the field holds "42", so a later save takes the update branch.
            strKeyValue = CStr(Value)
            ' Display the starting record or create a new one
            myProducts = New clsProducts
            myProducts.ProductID = CLng(strKeyValue)
            myProducts.GetRecord()
        End Set
    End Property

    Private Sub Products_Load(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Bind_Controls()

        Catch ex As Exception
            ' Errors are shown with this handler's label, and the Finally block restores the
            ' default cursor whether or not the call failed.
            UIErrorMessage(Me, ex, "Products_Load")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub Bind_Controls()
        Try
            Dim c As Control
            ' Clear all existing databindings
            For Each c In Me.Controls
                ' Clearing first lets this run again without adding a second binding to the same
                ' property, which Windows Forms rejects with an exception.
                c.DataBindings.Clear()
            Next
            ' Each call pairs a control with the like-named property of myProducts and a type word
            ' for that field.
            SetFieldBindings(Me.txtProductID, myProducts, "ProductID", "ProductID", "long")
            SetFieldBindings(Me.txtProductName, myProducts, "ProductName", "ProductName", "text")
            SetFieldBindings(Me.txtSupplierID, myProducts, "SupplierID", "SupplierID", "long")
            SetFieldBindings(Me.txtCategoryID, myProducts, "CategoryID", "CategoryID", "long")
            SetFieldBindings(Me.txtQuantityPerUnit, myProducts, "QuantityPerUnit", "QuantityPerUnit", "text")
            SetFieldBindings(Me.txtUnitPrice, myProducts, "UnitPrice", "UnitPrice", "money")
            SetFieldBindings(Me.txtUnitsInStock, myProducts, "UnitsInStock", "UnitsInStock", "long")
            SetFieldBindings(Me.txtUnitsOnOrder, myProducts, "UnitsOnOrder", "UnitsOnOrder", "long")
            SetFieldBindings(Me.txtReorderLevel, myProducts, "ReorderLevel", "ReorderLevel", "long")
            SetFieldBindings(Me.chkDiscontinued, myProducts, "Discontinued", "Discontinued", "boolean")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Products_Bind_Controls_Click")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmdClose.Click
        Try
            Me.Close()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Products_cmdClose_Click")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmdDelete.Click
        Try
            ' The key is passed as its stored text together with its type name, Int32.
            FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue, strKeyType)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Products_cmdDelete_Click")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmdNew.Click
        Try

            ' The new form has no key, so its first save inserts.
            Dim o As New Products
            o.Show()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Products_cmdNew_Click")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmdAll.Click
        Try

            Dim o As New ProductsList
            o.Show()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Products_cmdAll_Click")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmdSave.Click
        Try
            ' Pushes values still being edited in a control into myProducts; without it the last
            ' typed change can be missed by the save.
            Me.BindingContext(myProducts).EndCurrentEdit()
            ' A key is stored through KeyValue or by the first insert, so a form opened without one
            ' has an empty key and inserts once. Len of an unset string is 0.
            If Len(strKeyValue) > 0 Then
                myProducts.UpdateRecord()
            Else
                myProducts.InsertRecord()
                ' The key is read from myProducts after the insert, so from here on saves on this
                ' form take the update branch.
                strKeyValue = CStr(myProducts.ProductID)
                ' The key box shows the key that the insert got, so the next save keeps it.
                txtProductID.Text = strKeyValue
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Products_cmdSearch_Click")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

End Class
