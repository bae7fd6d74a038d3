' Edits the Mg soil bands as an editable grid that mirrors the in-memory band list. The list is
' loaded for the logged-in user's company and group, and saved back through the same soil band
' controller. Every change is first written to the band list, and then the whole grid is rebuilt
' from it. That way each row's derived upper bound always follows the row above. Validation runs
' after edits and row count changes, and before saving. It requires the values to be strictly
' descending.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class MgSoilBandsView
    Implements IsForm
    ''' <summary>
    ''' The list the grid is rebuilt from. Edits, colour picks and band count changes all update it
    ''' before the grid is rendered again.
    ''' </summary>
    Dim mgBandValues As List(Of MgSoilBandDTO)
    ''' <summary>
    ''' Stays False until the first successful load. This stops the CellValueChanged handler from
    ''' running while the initial rows are being filled in.
    ''' </summary>
    Dim formLoaded = False
    Private formValidatorMain As FormValidation
    Public Sub New()
        InitializeComponent()
        formValidatorMain = New FormValidation(MainLayoutPanel)
    End Sub
    ''' <summary>
    ''' On success, the band list, the grid and the band count spinner are all set from the same
    ''' returned list. On failure, the form stays empty and formLoaded stays False.
    ''' </summary>
    Private Sub MgMappingSettingsView_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim userContext = CoreSecurity.LoggedInUserContext
        Dim values = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.soilBandController.GetDefaultMgValues(userContext.Company.Id, userContext.Group.Id), Nothing, True, True)

        If values.isSuccessful Then
            Dim data = values.getData()

            mgBandValues = data
            renderGrid(data)
            NumberOfBands.Value = data.Count
            formLoaded = True
        End If

    End Sub
    ''' <summary>
    ''' Builds one row from four cells: column 0 holds the value, column 1 the derived upper bound,
    ''' column 2 the index, and column 3 shows only a colour. Serialize and the event handlers rely
    ''' on this column order.
    ''' </summary>
    Private Function buildRow(rowItem As MgSoilBandDTO, dataCollection As List(Of MgSoilBandDTO), index As Integer) As DataGridViewRow

        Dim maxValue = getMax(rowItem, dataCollection, index)
        Dim row As New DataGridViewRow()

        Dim cell As New DataGridViewTextBoxCell()
        ' Integer values are shown as they are, and others with two decimals, so 7.5 is shown as
        ' "7.50".
        cell.Value = If(Integer.TryParse(rowItem.Value, Nothing), rowItem.Value.ToString(), rowItem.Value.ToString("F2"))


        Dim maxCell As New DataGridViewTextBoxCell()
        maxCell.Value = maxValue

        Dim indexCell As New DataGridViewTextBoxCell()
        indexCell.Value = rowItem.Index

        Dim colourCell As New DataGridViewTextBoxCell()
        colourCell.Style.BackColor = System.Drawing.ColorTranslator.FromHtml(rowItem.Colour)

        row.Cells.Add(cell)
        ' The last band's value is locked, and UpdateButton_Click resets it to 0.
        If index = dataCollection.Count - 1 Then
            cell.ReadOnly = True
            cell.Style.BackColor = SystemColors.Control
        End If
        row.Cells.Add(maxCell)
        row.Cells.Add(indexCell)
        row.Cells.Add(colourCell)
        Return row

    End Function
    ''' <summary>
    ''' The first band is open-ended, so a value of 20 is shown as "&gt; 20". Every other band ends
    ''' just below the value of the band before it. If the previous value is 10, the result is 9. If
    ''' the previous value is 7.5, it goes through "7.49" and becomes 7.49.
    ''' </summary>
    Private Function getMax(rowItem As MgSoilBandDTO, dataCollection As List(Of MgSoilBandDTO), index As Integer) As String
        If index = 0 Then
            Return "> " + rowItem.Value.ToString()
        Else
            Dim minValue As Double = If(Integer.TryParse(dataCollection(index - 1).Value, Nothing),
                               dataCollection(index - 1).Value - 1,
                               (dataCollection(index - 1).Value - 0.01).ToString("F2"))
            Return minValue.ToString()
        End If

    End Function

    ''' <summary>
    ''' Only the first failing rule is reported. A row that breaks the order hides any duplicates.
    ''' </summary>
    Private Sub validate() Implements IsForm.Validate
        formValidatorMain.clearValidationErrors()
        Dim rowCollection As List(Of DataGridViewRow) = New List(Of DataGridViewRow)
        For Each row As DataGridViewRow In mgDataGrid.Rows
            rowCollection.Add(row)
        Next
        ' Values are read back from the displayed text in column 0, not from the band list.
        Dim decimalList = rowCollection.Select(Function(row) Double.Parse(row.Cells(0).Value)).ToList()
        Dim badValueIndex As Integer? = FindBadValueIndexDescendingOrder(decimalList)
        If badValueIndex.HasValue() Then
            formValidatorMain.addValidationError("Values must be in decending order", mgDataGrid, 12)

        ElseIf HasDuplicates(decimalList) Then
            formValidatorMain.addValidationError("There cannot be duplicate values", mgDataGrid, 12)
        End If

    End Sub
    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus

        Return formValidatorMain.isDirty

    End Function

    Public Function Serialize() As Object Implements IsForm.Serialize
        Dim rowCollection As List(Of DataGridViewRow) = New List(Of DataGridViewRow)
        For Each row As DataGridViewRow In mgDataGrid.Rows
            rowCollection.Add(row)
        Next
        ' Each row becomes a hex colour taken from the cell's back colour, plus the index from
        ' column 2 and the value parsed from column 0.
        Return rowCollection.Select(Function(row) As Alriria.BlackBoxAPI.Client.Model.UpdateSoilBandDTO
                                        Dim color As Color = row.Cells(3).Style.BackColor
                                        Dim formatedHex As String = $"#{color.R:X2}{color.G:X2}{color.B:X2}"

                                        Return New UpdateSoilBandDTO(formatedHex, row.Cells(2).Value, Double.Parse(row.Cells(0).Value))

                                    End Function).ToList()
    End Function

    ''' <summary>
    ''' Returns False when validation fails, when the user cancels, or when the request fails.
    ''' Returns True only after the server accepts the update.
    ''' </summary>
    Function Save() As Boolean Implements IsForm.Save
        validate()

        If Not formValidatorMain.isValid() Then
            Return False
        End If

        Dim agree As DialogResult = MsgBox("These changes will be applied to all Mg maps generated from this point onwards. Existing Mg Maps will remain unaffected", MsgBoxStyle.OkCancel, "Are you sure?")
        If agree = DialogResult.OK Then
            Dim updatedSoilBands = Serialize()
            Dim userContext = CoreSecurity.LoggedInUserContext

            Dim result = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.soilBandController.UpdateDefaultMgValues(userContext.Company.Id, userContext.Group.Id, updatedSoilBands), Nothing, True, True)

            If Not result.isSuccessful Then
                Return False
            End If

            MsgBox("Mg bands saved successfully", MsgBoxStyle.OkOnly, "Saved complete")
            Return True
        End If
        Return False
    End Function

    Private Sub mgDataGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles mgDataGrid.CellValueChanged
        If Not formLoaded Then
            Return
        End If

        ' Text that does not parse is left out of the band list. CellValidating normally stops
        ' such text before it gets here.
        If e.ColumnIndex = 0 Then
            Dim stringValue As String = mgDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value

            Dim decimalValue As Double = 0
            Dim isValid = Double.TryParse(stringValue, decimalValue)

            If Not isValid Then
                Return
            End If

            mgBandValues(e.RowIndex).Value = mgDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        End If
        If e.ColumnIndex = 2 Then
            mgBandValues(e.RowIndex).Index = mgDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        End If


        BeginInvoke(New MethodInvoker(Sub() renderGrid(mgBandValues))) ' once the grid has ended the edit: it still uses the rows a rebuild replaces
        ' Validation runs straight away on the current rows. It does not wait for the rebuild that
        ' was queued above.
        validate()
    End Sub
    ''' <summary>
    ''' The "less than" comparison is strict, so equal neighbours pass here and are caught by
    ''' HasDuplicates instead. For example, in [10, 12, 5] the function returns 1.
    ''' </summary>
    Private Function FindBadValueIndexDescendingOrder(doublesList As List(Of Double)) As Integer?
        ' Iterate through the list
        For i As Integer = 0 To doublesList.Count - 2
            ' Check if the current value is less than the next value
            ' If so, it's not in descending order and the next value is a "bad value"
            If doublesList(i) < doublesList(i + 1) Then
                Return i + 1
            End If
        Next i

        ' Return nothing if no bad values were found
        Return Nothing
    End Function
    Private Function HasDuplicates(doublesList As List(Of Double)) As Boolean
        ' Create a HashSet to store seen values
        Dim seenValues As New HashSet(Of Double)()

        ' Iterate through the list
        For Each value As Double In doublesList
            ' Check if the value has been seen before
            If Not seenValues.Add(value) Then
                ' If Add returns False, the value was already in the set
                Return True
            End If
        Next

        ' If no duplicates found, return False
        Return False
    End Function

    ''' <summary>
    ''' Every row is replaced, and each row's upper bound is worked out from the full list.
    ''' </summary>
    Private Sub renderGrid(mgValues As List(Of MgSoilBandDTO))

        mgDataGrid.Rows.Clear()
        mgValues.Select(Function(mgValue, index) buildRow(mgValue, mgValues, index)).ToList().ForEach(AddressOf mgDataGrid.Rows.Add)

    End Sub

    ''' <summary>
    ''' Grows or shrinks the band list until its length equals the NumberOfBands value.
    ''' </summary>
    Private Sub UpdateButton_Click() Handles UpdateButton.Click
        If mgBandValues Is Nothing Then Exit Sub
        Dim mgDataGridLength = mgDataGrid.Rows.Count()
        Dim difference As Decimal = NumberOfBands.Value - mgDataGridLength
        If difference > 0 Then
            For j As Integer = 1 To Convert.ToInt32(difference)
                ' Each new band sits 0.1 below the current last band, or at 0 if the last band is
                ' already 0. It gets a black colour and index "0".
                Dim lastValue As Double = If(mgBandValues.Last().Value = 0, 0, mgBandValues.Last().Value - 0.1)

                mgBandValues.Add(New MgSoilBandDTO("#000000", "0", lastValue))
                renderGrid(mgBandValues)
            Next
        ElseIf difference < 0 Then
            ' When difference is -2, the loop runs from -1 to 0, which is two passes. Each pass
            ' removes one band and sets the new last band's value to 0.
            For j As Integer = Convert.ToInt32(difference + 1) To 0
                mgBandValues.Remove(mgBandValues.Last())
                mgBandValues.Last().Value = 0
                renderGrid(mgBandValues)
            Next
        End If

    End Sub

    Private Sub ResetButton_Click(sender As Object, e As EventArgs) Handles ResetButton.Click
        Dim agree As DialogResult = MsgBox("Restoring the default settings will revert the Mg bandings and colours to their original state." & vbNewLine & vbNewLine &
                 "This will only affect Mg maps generated from this point onwards, it will not affect existing Mg Maps." & vbNewLine & vbNewLine &
                 "Are you sure you want to continue? (changes take effect immediately)",
                 MsgBoxStyle.YesNo, "Reset to Default?")
        If agree = DialogResult.No Then
            Return
        End If

        Dim userContext = CoreSecurity.LoggedInUserContext
        ' Sending an empty list to the update endpoint is how a reset is requested. The returned
        ' data then becomes the new band list.
        Dim resetResult = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.soilBandController.UpdateDefaultMgValues(userContext.Company.Id, userContext.Group.Id, New List(Of UpdateSoilBandDTO)()), Nothing, True, True)
        If resetResult.isSuccessful Then
            Dim values = resetResult.getData()

            mgBandValues = values
            renderGrid(values)
            NumberOfBands.Value = values.Count()
            ' Clears the selection that the first cell gets after the rebuild.
            mgDataGrid.Rows(0).Cells(0).Selected = False
        End If
    End Sub

    Private Sub mgDataGrid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles mgDataGrid.CellClick

        If e.ColumnIndex = 3 AndAlso e.RowIndex >= 0 Then
            changeColour(e.RowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Sets the colour both on the cell and in the band list. Without the band list update, the
    ''' next rebuild would bring back the old colour.
    ''' </summary>
    Private Sub changeColour(rowIndex As Integer)
        Dim ColorDialog = New ColorDialog()

        If ColorDialog.ShowDialog() = DialogResult.OK Then
            mgDataGrid(3, rowIndex).Style.BackColor = ColorDialog.Color
            Dim formatedHex As String = $"#{ColorDialog.Color.R:X2}{ColorDialog.Color.G:X2}{ColorDialog.Color.B:X2}"

            mgBandValues(rowIndex).Colour = formatedHex
            mgDataGrid(3, rowIndex).Selected = False
        End If


    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps the user in the cell until the value and index cells are not empty
    ''' and the value parses as a number.
    ''' </summary>
    Private Sub DataGridView1_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles mgDataGrid.CellValidating
        If e.ColumnIndex = 0 OrElse e.ColumnIndex = 2 Then
            If String.IsNullOrEmpty(e.FormattedValue?.ToString()) Then
                e.Cancel = True
                MessageBox.Show("Cell cannot be empty", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
        End If
        If e.ColumnIndex = 0 Then
            Dim stringValue As String = e.FormattedValue

            Dim decimalValue As Double = 0
            Dim isValid = Double.TryParse(stringValue, decimalValue)

            If Not isValid Then
                e.Cancel = True
                MessageBox.Show("Value must be a valid number", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

    End Sub
    Private Sub DataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles mgDataGrid.EditingControlShowing
        Dim columnToValidate As Integer = 0

        ' The grid can reuse the same editing TextBox for different cells. Removing the handler
        ' before adding it keeps it from being attached more than once.
        If mgDataGrid.CurrentCell.ColumnIndex = columnToValidate Then
            Dim tb = TryCast(e.Control, TextBox)

            If tb IsNot Nothing Then
                RemoveHandler tb.KeyPress, AddressOf DataGridViewTextBox_KeyPress
                AddHandler tb.KeyPress, AddressOf DataGridViewTextBox_KeyPress
            End If
        End If
    End Sub
    Private Sub DataGridViewTextBox_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Only digits, "." and control keys such as Backspace get through. The column check is
        ' needed because the handler can still be attached when the TextBox is reused in another
        ' column.
        If mgDataGrid.CurrentCell.ColumnIndex = 0 AndAlso
        Not Char.IsControl(e.KeyChar) AndAlso
        Not Char.IsDigit(e.KeyChar) AndAlso
        e.KeyChar <> "."c Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Resizes the grid to fit the header and all its rows, so it never scrolls. The width
    ''' difference is used as the border allowance.
    ''' </summary>
    Private Sub DataGridView1_RowCountChanged(sender As Object, e As EventArgs) Handles mgDataGrid.RowsAdded, mgDataGrid.RowsRemoved
        Dim rowsHeight As Integer = mgDataGrid.Rows.GetRowsHeight(DataGridViewElementStates.None)
        Dim columnHeadersHeight As Integer = mgDataGrid.ColumnHeadersHeight
        Dim borderWidth As Integer = mgDataGrid.Width - mgDataGrid.ClientSize.Width

        Dim totalHeight As Integer = columnHeadersHeight + rowsHeight + borderWidth

        mgDataGrid.Height = totalHeight

        validate()
    End Sub

End Class
