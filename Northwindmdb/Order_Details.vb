' A Windows form that edits one order line by binding five text boxes to a clsOrder_Details
' object. A caller sets ProductID on the form's object and then KeyValue, which reloads the
' record, and Load binds the controls to it. Save pushes pending edits into the object and then
' updates or inserts, depending on whether a key value is held. Delete removes the line by order
' and product, and other buttons open a blank form or the list form. Every event handler reports
' errors through UIErrorMessage and restores the default cursor.
Option Strict Off
Option Explicit On
Public Class Order_Details
    Inherits System.Windows.Forms.Form

    Public myOrder_Details As New clsOrder_Details
    ''' <summary>
    ''' Held as text so that an empty or unset value marks a line not yet saved; Save tests its
    ''' length.
    ''' </summary>
    Dim strKeyValue As String
    ''' <summary>
    ''' The key name, key type and table name are passed to the shared delete helper.
    ''' </summary>
    Public strKeyName As String = "OrderID"
    Public strKeyType As String = "Int32"
    Public strEntity As String = "[Order Details]"

    Public Property KeyValue() As Long
        Get
            ' Converts the stored text back to a number.
            KeyValue = CLng(strKeyValue)
        End Get

        Set(ByVal Value As Long)
            strKeyValue = CStr(Value)

            ' This replaces the bound object, so Bind_Controls must run after this for the text
            ' boxes to show the loaded record. Load does that, so set KeyValue before the form is
            ' shown. A line is keyed by its order and its product: the ProductID set on the form's
            ' object beforehand is kept.
            Dim lngProductID As Long = myOrder_Details.ProductID
            myOrder_Details = New clsOrder_Details()
            myOrder_Details.OrderID = CLng(strKeyValue)
            myOrder_Details.ProductID = lngProductID
            myOrder_Details.GetRecord()

        End Set

    End Property

    Private Sub Order_Details_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Bind_Controls()


        Catch ex As Exception
            UIErrorMessage(Me, ex, "Order Details_Load")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Public Sub Bind_Controls()
        Try

            Dim C As Control
            For Each C In Me.Controls
                ' Clearing first lets Bind_Controls run again after KeyValue swaps the object,
                ' without leaving bindings to the old object or binding a property twice.
                C.DataBindings.Clear()
            Next

            SetFieldBindings(txtOrderID, myOrder_Details, "OrderID", "OrderID", "long")
            SetFieldBindings(txtProductID, myOrder_Details, "ProductID", "ProductID", "long")
            SetFieldBindings(txtUnitPrice, myOrder_Details, "UnitPrice", "UnitPrice", "money")
            SetFieldBindings(txtQuantity, myOrder_Details, "Quantity", "Quantity", "long")
            SetFieldBindings(txtDiscount, myOrder_Details, "Discount", "Discount", "decimal")


        Catch ex As Exception
            UIErrorMessage(Me, ex, "Order Details_Bind_Controls_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try

            Me.Close()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Order Details_cmdClose_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' With ProductID 11, the key name passed becomes "ProductID = 11 AND OrderID", so the
        ' filter the helper builds names both columns.
        Try

            ' Only this line goes, not the order's other lines.
            FormDetail_DeleteEntity(Me, strEntity, "ProductID = " & myOrder_Details.ProductID & " AND " & strKeyName, strKeyValue, strKeyType)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Order Details_cmdDelete_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' This local variable hides the form's field. The new form holds no key value, so its
            ' first save inserts.
            Dim myOrder_Details As New Order_Details
            myOrder_Details.Show()


        Catch ex As Exception
            UIErrorMessage(Me, ex, "Order Details_cmdNew_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            Dim myOrder_DetailsList As New Order_DetailsList
            myOrder_DetailsList.Show()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Order Details_cmdAll_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Commits the value typed in the focused text box into the object, so the last edit is
            ' not lost before saving.
            BindingContext(myOrder_Details).EndCurrentEdit()

            If Len(strKeyValue) > 0 Then
                myOrder_Details.UpdateRecord()
            Else
                myOrder_Details.InsertRecord()
                ' Keeping the new OrderID makes later saves from this form update the record
                ' instead of inserting it again.
                strKeyValue = CStr(myOrder_Details.OrderID)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Order_Details_cmdSearch_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
End Class
