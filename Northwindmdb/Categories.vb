Imports System.Data.OleDb
Public Class Categories

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
  End Sub

  'Module level
  Public myCategories As New clsCategories

  'Primary Key Name Attributes
  Private strKeyValue As String
  ''' <summary>
  ''' Setting the key stores it as text, swaps in a fresh clsCategories and loads that record.
  ''' Controls bound earlier still point at the old object until Bind_Controls runs again.
  ''' </summary>
  Public Property KeyValue() As Long
    Get
      Return strKeyValue
    End Get
    Set(ByVal Value As Long)
      ' The Long is kept as text, so a key of 5 is stored as "5".
      strKeyValue = Value
      myCategories = New clsCategories
      myCategories.CategoryID = strKeyValue
      'Get record because it may have been inserted on another form
      myCategories.GetRecord()
    End Set
  End Property
  'Used to delete from here or list if selected
  Public strKeyName As String = "CategoryID"
  ''' <summary>
  ''' The entity, key name, key value and this type name are passed together to
  ''' FormDetail_DeleteEntity.
  ''' </summary>
  Public strKeyType As String = "Int32"
  Public strEntity As String = "Categories"

  Private Sub Categories_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      ' Load binds to whatever myCategories holds at that moment, so KeyValue should be set before
      ' the form is shown.
      Bind_Controls()
    Catch ex As Exception
      Call UIErrorMessage(Me, ex, "Categories_Load")
    Finally
      ' Each handler resets the cursor here, whether it succeeded or failed.
      Cursor.Current = Cursors.Default
    End Try
  End Sub
  Public Sub Bind_Controls()
    Try
      Dim myControl As Control
      ' Only the form's direct child controls are cleared, so a second call rebinds them without
      ' leaving their old bindings in place.
      For Each myControl In Me.Controls
        myControl.DataBindings.Clear()
      Next
      Call SetFieldBindings(txtCategoryID, myCategories, "CategoryID", "CategoryID", "long")
      Call SetFieldBindings(txtCategoryName, myCategories, "CategoryName", "CategoryName", "text")
      Call SetFieldBindings(txtDescription, myCategories, "Description", "Description", "text")
    Catch ex As Exception
      Call UIErrorMessage(Me, ex, "Categories_Bind_Controls_Click")
    Finally
      Cursor.Current = Cursors.Default
    End Try
  End Sub

  Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Try
      Me.Close()
    Catch ex As Exception
      Call UIErrorMessage(Me, ex, "Categories_cmdClose_Click")
    Finally
      Cursor.Current = Cursors.Default
    End Try
  End Sub

  Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
    Try
      ' The key is passed as text, so on a form that was never given a key or saved it is empty.
      Call FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue, strKeyType)
    Catch ex As Exception
      Call UIErrorMessage(Me, ex, "Categories_cmdDelete_Click")
    Finally
      Cursor.Current = Cursors.Default
    End Try
  End Sub

  Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
    Try
      ' A new form with no KeyValue set leaves strKeyValue as Nothing, so its first save inserts.
      Dim frm As New Categories
      frm.Show()
    Catch ex As Exception
      Call UIErrorMessage(Me, ex, "Categories_cmdNew_Click")
    Finally
      Cursor.Current = Cursors.Default
    End Try
  End Sub

  Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
    Try
      Dim frm As New CategoriesList
      frm.Show()
    Catch ex As Exception
      Call UIErrorMessage(Me, ex, "Categories_cmdAll_Click")
    Finally
      Cursor.Current = Cursors.Default
    End Try
  End Sub

  Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
    Try
      ' Pushes pending edits from the text boxes into myCategories before it is written.
      Me.BindingContext.Item(myCategories).EndCurrentEdit()
      ' Len of Nothing is 0, so a new form inserts. If the insert gives CategoryID 9, strKeyValue
      ' becomes "9", Len is 1, and the next save updates.
      If Len(strKeyValue) > 0 Then
        myCategories.UpdateRecord()
      Else
        myCategories.InsertRecord()
        strKeyValue = myCategories.CategoryID
        ' The key box shows the key that the insert got, so the next save keeps it.
        txtCategoryID.Text = strKeyValue
      End If
    Catch ex As Exception
      Call UIErrorMessage(Me, ex, "Categories_cmdSearch_Click")
    Finally
      Cursor.Current = Cursors.Default
    End Try
  End Sub
End Class
