Option Explicit On 


Module P3_UI_Module
    Public CFGFile_data As String
    Public mAppSet As Collections.Specialized.NameValueCollection

    ''' <summary>
    ''' Binds thisControl to strFieldName by the property that suits strDataType. An unknown type
    ''' adds no value binding, only the Tag binding if strTag is given.
    ''' </summary>
    Sub SetFieldBindings(ByVal thisControl As Control, ByVal thisDataSource As Object, _
      ByVal strFieldName As String, ByVal strTag As String, ByVal strDataType As String)

        ' this routine will bind a screen control (thisControl) to a field (strFieldName) in a data source (thisDataSource)

        Select Case LCase(strDataType)
            Case "boolean" ' Map boolean control to boolean data

                Dim myBinding As New Binding( _
                  "Checked", thisDataSource, strFieldName)

                thisControl.DataBindings.Add(myBinding)

            Case "date", "datetime"

                Dim myBinding As New Binding( _
                  "Text", thisDataSource, strFieldName)

                ' Format runs when data moves to the control and Parse runs when the edited text
                ' goes back to the data source.
                AddHandler myBinding.Format, AddressOf DateToString
                AddHandler myBinding.Parse, AddressOf StringToDate
                thisControl.DataBindings.Add(myBinding)

            Case "money", "currency" ' format the data as currency

                Dim myBinding As New Binding( _
                  "Text", thisDataSource, strFieldName)

                AddHandler myBinding.Format, AddressOf MoneyToString
                AddHandler myBinding.Parse, AddressOf StringToMoney
                thisControl.DataBindings.Add(myBinding)

            Case "string", "text", "char" ' Map text controls to character data

                Dim myBinding As New Binding( _
                  "Text", thisDataSource, strFieldName)

                thisControl.DataBindings.Add(myBinding)

            Case "long" ' Map text controls to LONG data

                Dim myBinding As New Binding( _
                  "Text", thisDataSource, strFieldName)

                ' Only Parse is attached, so the value is shown with default formatting.
                AddHandler myBinding.Parse, AddressOf StringToLong
                thisControl.DataBindings.Add(myBinding)

            Case "decimal"
                ' Map text controls to decimal data
                Dim myBinding As New Binding( _
                  "Text", thisDataSource, strFieldName)

                AddHandler myBinding.Parse, AddressOf StringToDouble
                thisControl.DataBindings.Add(myBinding)

        End Select

        ' this portion adds a binding to 'tag', if used
        If strTag.Length > 0 Then
            ' This is a second binding on the same control, to a different field, held in Tag. It
            ' only shows the field: written back, its old value would undo an edit of the Text.
            thisControl.DataBindings.Add("Tag", thisDataSource, strTag, False, DataSourceUpdateMode.Never)
        End If

    End Sub
    Sub BooleanToSmallInt( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.ConvertEventArgs)
        ' this sub formats boolean data back to smallint (1,0)

        Select Case e.Value
            ' Anything other than True is written as 0.
            Case Is = True
                e.Value = 1
            Case Else
                e.Value = 0
        End Select
    End Sub
    Sub DateToString( _
      ByVal sender As Object, _
      ByVal e As System.Windows.Forms.ConvertEventArgs)

        ' this sub is used to format database date to string 
        Try
            ' skip if date is null
            If Len(e.Value) > 0 Then
                ' now convert the date
                e.Value = CDate(e.Value).ToShortDateString()
            End If
        Catch ex As Exception

            ' this is generated when: User selects an invalid date
            MessageBox.Show("Data entry error: " & ex.Message, _
              "", _
               MessageBoxButtons.OK, _
               MessageBoxIcon.Error)

        End Try
    End Sub
    Sub FirstRecord(ByVal thisDataset As DataTable, ByVal thisForm As Form)
        ' BindingContext is keyed by the data source object, so this must be the same DataTable
        ' the controls were bound to.
        thisForm.BindingContext(thisDataset).Position = 0
    End Sub
    Sub LastRecord(ByVal thisDataset As DataTable, ByVal thisForm As Form)
        ' For an empty table this assigns -1.
        thisForm.BindingContext(thisDataset).Position = thisDataset.Rows.Count - 1
    End Sub
    Sub MoneyToString( _
      ByVal sender As Object, _
      ByVal e As System.Windows.Forms.ConvertEventArgs)

        ' this function formats decimal data as money input
        e.Value = CDec(e.Value).ToString("c")
    End Sub
    Sub NextRecord(ByVal thisDataset As DataTable, ByVal thisForm As Form)
        ' The CurrencyManager clamps Position to the valid range, so moving past the last or first
        ' row leaves the position where it is.
        thisForm.BindingContext(thisDataset).Position += 1
    End Sub
    Sub NullToString( _
       ByVal sender As Object, _
       ByVal e As System.Windows.Forms.ConvertEventArgs)

        ' this subroutine converts the Null (DBNull.value) to a string: [N/A] for display purposes
        ' note the 'trim'... in case field is a blank string

        If IsDBNull(e.Value) Or e.Value.ToString.Trim.Length = 0 Then
            e.Value = "[N/A]"
        End If

    End Sub
    Sub PreviousRecord(ByVal thisDataset As DataTable, ByVal thisForm As Form)
        thisForm.BindingContext(thisDataset).Position -= 1
    End Sub
    Function ShowCurrentRecordNumber(ByVal thisDataset As DataTable, ByVal thisForm As Form) As String
        Return "Record " & CStr(thisForm.BindingContext(thisDataset).Position + 1) & " of " & CStr(thisDataset.Rows.Count)
    End Function

    Sub SmallIntToBoolean( _
      ByVal sender As Object, _
      ByVal e As System.Windows.Forms.ConvertEventArgs)
        ' This routine is used to convert a smallint (1,2) to boolean data for UI display...

        Select Case e.Value
            ' Only 1 maps to True; any other value, including 0, maps to False.
            Case Is = 1
                e.Value = True
            Case Else ' Is = 2
                e.Value = False
        End Select
    End Sub
    Sub StringToDate( _
      ByVal sender As Object, _
      ByVal e As System.Windows.Forms.ConvertEventArgs)

        ' this routine will validate a date entered by user before posting to dataset table.

        Try
            '
            ' Test if a string can be converted to date
            e.Value = CDate(e.Value)

        Catch ex As Exception

            ' The exception is not rethrown, so e.Value keeps the typed text.
            MessageBox.Show("Data entry error: " & ex.Message, _
              "", _
               MessageBoxButtons.OK, _
               MessageBoxIcon.Error)

        End Try

    End Sub
    Sub StringToMoney( _
      ByVal sender As Object, _
      ByVal e As System.Windows.Forms.ConvertEventArgs)

        ' this routine will validate a money type entered by user before posting to dataset table.

        Try
            '
            ' Test if a string can be converted to money/double
            e.Value = CDbl(e.Value)

        Catch ex As Exception

            MessageBox.Show("Data entry error: " & ex.Message, _
              "", _
               MessageBoxButtons.OK, _
               MessageBoxIcon.Error)

        End Try

    End Sub
    Sub StringToLong( _
      ByVal sender As Object, _
      ByVal e As System.Windows.Forms.ConvertEventArgs)

        ' this routine will validate a long integer entered by user before posting to dataset table.

        Try
            ' test whether string can be converted to long
            e.Value = CLng(e.Value)

        Catch ex As Exception

            MessageBox.Show("Data entry error: " & ex.Message, _
              "", _
               MessageBoxButtons.OK, _
               MessageBoxIcon.Error)

        End Try

    End Sub
    Sub StringToDouble( _
      ByVal sender As Object, _
      ByVal e As System.Windows.Forms.ConvertEventArgs)

        ' This routine will validate a number entered by user before posting to dataset table.

        Try

            ' test whether string can be converted to double
            e.Value = CDbl(e.Value)
        Catch ex As Exception

            MessageBox.Show("Data entry error: " & ex.Message, _
              "", _
               MessageBoxButtons.OK, _
               MessageBoxIcon.Error)

        End Try

    End Sub
    Sub StringToNull( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.ConvertEventArgs)

        ' This function is used to map a string = [N/A] to a .net 'Null' when passed
        ' back to the datasource

        ' note the 'trim'... in case string is a blank string

        If (e.Value.ToString = "[N/A]") Or e.Value.ToString.Trim.Length = 0 Then
            Try
                e.Value = DBNull.Value
            Catch ex As Exception

                MessageBox.Show("Data entry error: " & ex.Message, _
                  "", _
                   MessageBoxButtons.OK, _
                   MessageBoxIcon.Error)

            End Try
        End If

    End Sub
    Public Sub LoadListView(ByVal ctlListView As ListView, _
                     ByVal SQL As String, _
                     ByVal Images As ImageList, _
                     Optional ByVal ImageNumber As Long = 0, _
                     Optional ByVal WidthDiviser As Decimal = 0, _
                     Optional ByVal BuildHeaders As Boolean = True, _
                     Optional ByVal strKeyName As String = "")

        ' this routine is used to build a listview control from an SQL select statement that
        ' is passed to this routine from our UI code.

        ' THIS SECTION SETUPS UP CALLED VARIABLES
        '    ctl		the listview object
        '    sql    is the SQL select statement
        '    Images is the Imagelist object that contains the images we want to use
        '    Image  (optional) is the image number we want to apply to the listview rows
        ' 
        Dim Col As Long
        Dim ColumSplitter As Long
        Dim DataLibrary As New DataLib
        Dim DT As DataTable
        Dim iCount As Long
        Dim NewRow As ListViewItem
        Dim Row As DataRow

        Dim dcColumn As DataColumn
        Dim lvsub As ListViewItem.ListViewSubItem

        Dim skipLeft As Boolean


        Try

            ' THIS SECTION SETS THE COLUMN SPLITTER FROM THE CALLED VALUE OF WidthDiviser.
            ' Each column header is given a quarter of the listview width.
            '
            If CBool(WidthDiviser) = True Then
                ColumSplitter = 4
            Else
                ColumSplitter = CLng(WidthDiviser)
            End If

            ' GETDATATABLEFROM that holds desired data
            DT = DataLibrary.GetDataTable(SQL)

            ' REMOVE ALL ROWS ON THE LVW AND REMOVE THE HEADERS INCASE
            ' WE HAVE ALREADY DISPLAYED ITEMS ON THIS LVW CONTROL
            ' TO AVOID DUPLICATION OF ROWS

            ctlListView.Items.Clear()
            If BuildHeaders Then ctlListView.Columns.Clear()
            ctlListView.View = View.Details

            ' Any positive ImageNumber becomes 1, so image index 1 is the only one ever applied.
            If ImageNumber > 0 Then
                ImageNumber = 1
            End If

            ' NOTHING MORE TO DO WHEN NO DATA WAS RETURNED
            If DT Is Nothing Then
                ' Items were already cleared above, so an empty result leaves the list empty
                ' rather than stale.
                Exit Sub
            End If

            If BuildHeaders Then
                ' BUILD THE HEADERS
                For Each dcColumn In DT.Columns
                    ' Integer division: a 400-pixel-wide list gives each column 100 pixels.
                    ctlListView.Columns.Add(dcColumn.ColumnName, ctlListView.Width \ 4, HorizontalAlignment.Left)
                Next
            End If

            ' THIS SECTION ADDS THE SMALL AND LARGE IMAGES TO THE LISTVIEWS
            ' PORTED FROM THE IMAGELIST CONTROL ON THE CALL LINE OF THIS SUB.
            ' NOTE:  If we used this software in the XP environment then we ware
            ' setting the Themes small and large Image list to the values passed to us
            ' by our calling application.
            If (Images IsNot Nothing) Then
                ctlListView.SmallImageList = Images
                ctlListView.LargeImageList = Images
                ' When an image list is given, a zero ImageNumber also becomes 1, so every row
                ' shows image index 1.
                If ImageNumber = 0 Then
                    ImageNumber = 1
                End If
            End If

            iCount = 0

            For Each Row In DT.Rows
                NewRow = New ListViewItem()

                '
                ' Adds Primary Key Value, usually first column in sql select
                NewRow.Text = Row.Item(0).ToString()

                ' THIS SECTION HANDLES THE ISSUE OF THE LISTVIEW KEY NAME

                ' Now Add Primary Key Value, as hidden value, so that
                ' record can be uniquely identified.  Mainly used to identify
                ' the record for delete.
                If Len(strKeyName) > 0 Then
                    ' Throws if strKeyName is not a column of the query; the Catch below rethrows
                    ' it with the routine prefix.
                    NewRow.Tag = Row.Item(strKeyName).ToString()
                End If

                ' IF A VALID IMAGENUMBER IS PASSED TO US THEN ADD THE IMAGE TO THE LIST BOX ITEM
                If ImageNumber > 0 Then
                    NewRow.ImageIndex = CInt(ImageNumber)
                End If

                ' This portion causes the listview to display all values contained
                ' in the rowSetString.
                Col = 0
                ' use skipleft on the second column to elimate the display
                ' of the record key ID (usually the first field)
                skipLeft = False
                For Each dcColumn In DT.Columns
                    If skipLeft Then
                        lvsub = New ListViewItem.ListViewSubItem()
                        If dcColumn.DataType.Name = "Decimal" Then
                            lvsub.Text = Format(Row.Item(dcColumn.ColumnName) & "", "currency")
                        Else
                            lvsub.Text = Row.Item(dcColumn.ColumnName).ToString() & ""
                        End If
                        NewRow.SubItems.Add(lvsub)
                    Else
                        skipLeft = True
                    End If
                Next

                ' Add row to listview
                ctlListView.Items.Add(NewRow)
            Next

        Catch ex As Exception
            ' The original exception is kept as InnerException.
            Throw New Exception("basP3::LoadListView--> " & ex.Message, ex)
        End Try

    End Sub

    Public Sub UIErrorMessage(ByVal myForm As Form, ByVal ex As Exception, ByVal strSource As String)
        MsgBox("[" & strSource & "] " & ex.Message, MsgBoxStyle.Critical, Application.ProductName)

    End Sub

    Public Function DeleteEntity_by_Key(ByVal strKeyName As String, ByVal strEntity As String, ByVal strKeyValue As String, ByVal myForm As Form, ByVal strKeyType As String)
        Try
            Dim SQL As String
            Dim dbLib As New DataLib()

            ' As in SetFieldBindings, case does not matter. Only "string", "char" or "datetime" is
            ' quoted; any other type is treated as numeric.
            If (LCase(strKeyType) = "string") Or (LCase(strKeyType) = "char") Or (LCase(strKeyType) = "datetime") Then
                ' Doubling single quotes keeps the value inside the literal, so O'Brien becomes
                ' 'O''Brien'.
                SQL = "DELETE FROM " & strEntity & " WHERE " & strKeyName & " = '" & Replace(strKeyValue, "'", "''") & "' "
            Else
                ' The key is read with the current culture and written with the invariant culture,
                ' so the SQL always uses a period as the decimal separator; "1,5" typed under a
                ' comma-decimal culture becomes 1.5 in the statement. A key that does not parse
                ' throws and ends up in the False path.
                Dim decKeyValue As Decimal = Decimal.Parse(strKeyValue, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture)
                SQL = "DELETE FROM " & strEntity & " WHERE " & strKeyName & " = " & decKeyValue.ToString(Globalization.CultureInfo.InvariantCulture) & " "
            End If
            dbLib.ExecuteSQL(SQL)
            dbLib = Nothing
            ' True means only that ExecuteSQL raised no exception.
            Return True

        Catch ex As Exception
            ' Errors are shown here and reported as False rather than rethrown, so callers see no
            ' exception.
            UIErrorMessage(myForm, ex, "Form_Load")
            Return False
        End Try

    End Function
    Public Function FormDetail_DeleteEntity(ByVal myForm As Form, ByVal strEntity As String, ByVal strKeyName As String, ByVal strKeyValue As String, ByVal strKeyType As String) As Boolean

        Dim recMsg As String
        recMsg = "Delete record [" & strKeyValue & "] are you sure?"
        If MsgBox(recMsg, MsgBoxStyle.YesNo, Application.ProductName) = MsgBoxResult.Yes Then
            ' The form closes only after a successful delete; on failure it stays open after the
            ' error message.
            If DeleteEntity_by_Key(strKeyName, strEntity, strKeyValue, myForm, strKeyType) Then
                myForm.Close()
                Return True
            End If

        End If
    End Function
    Public Function ListView_DeleteEntity(ByVal lvwControl As ListView, ByVal myForm As Form, ByVal strKeyName As String, ByVal strEntity As String, ByVal strKeyType As String) As Boolean
        Try
            Cursor.Current = Cursors.WaitCursor

            ' When nothing is selected or checked, only a message is shown and the function still
            ' returns True.
            If lvwControl.SelectedItems.Count < 1 And lvwControl.CheckedItems.Count < 1 Then
                MsgBox("Please select a record to delete!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, myForm.Text)
            Else
                Dim RecDetail As ListViewItem

                ' DELETE ANY/ALL HIGHLIGHTED VALUES
                If lvwControl.SelectedItems.Count > 0 Then
                    ' Tag holds the key that LoadListView stores only when it is given strKeyName.
                    For Each RecDetail In lvwControl.SelectedItems
                        ' The return value is not checked. Each failed delete shows its own
                        ' message and the loop goes on to the next item.
                        DeleteEntity_by_Key(strKeyName, strEntity, CStr(RecDetail.Tag), myForm, strKeyType)
                    Next
                End If

                ' DELETE ANY/ALL CHECKED VALUES
                If lvwControl.CheckedItems.Count > 0 Then
                    For Each RecDetail In lvwControl.CheckedItems
                        DeleteEntity_by_Key(strKeyName, strEntity, CStr(RecDetail.Tag), myForm, strKeyType)
                    Next
                End If
            End If
            Return True
        Catch ex As Exception
            UIErrorMessage(myForm, ex, "VendorList_Load")
            Return False
        Finally
            ' set cursor back to normal
            Cursor.Current = Cursors.Default
        End Try

    End Function
    Public Function Quit_Application()

        Application.Exit()
        End
    End Function


End Module
