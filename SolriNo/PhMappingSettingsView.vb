Imports Alriria.BlackBoxAPI.Client.Model

Public Class PhMappingSettingsView
    Implements IsForm

    Private phBandValues As List(Of PhBandDTO)

    Private formLoaded = False

    Private formValidatorMain As FormValidation

    Public Sub New()
        InitializeComponent()
        Me.formValidatorMain = New FormValidation(Me.MainLayoutPanel)
    End Sub

    Private Sub PhMappingSettingsView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim userContext = CoreSecurity.LoggedInUserContext
        Dim response = ExceptionHandling.HandleRequest(Of List(Of PhBandDTO))(Function() BlackBoxAPI.phControllerApi.GetDefaultPhValues(userContext.Company.Id, userContext.Group.Id), Nothing, True, True)
        If response.isSuccessful Then
            Dim data = response.getData
            Me.phBandValues = data
            renderGrid(data)
            ' NumericUpDown throws if Value is set outside its Minimum and Maximum, so the service
            ' must return 3 to 15 bands.
            NumberOfBands.Value = data.Count
            formLoaded = True
        End If
    End Sub

    'this method builds a datagridviewrow object from a phvalue object
    Private Function buildRow(rowItem As PhBandDTO, dataCollection As List(Of PhBandDTO), index As Integer) As DataGridViewRow
        Dim datarow As DataGridViewRow = New DataGridViewRow
        Dim valueCell As New DataGridViewTextBoxCell
        Dim valueRange As String = getRange(rowItem, dataCollection, index)

        ' Values are shown with two decimals to match the precision of the ranges.
        valueCell.Value = rowItem.Value.ToString("F2")

        Dim rangeCell As New DataGridViewTextBoxCell
        rangeCell.Value = valueRange

        Dim colourCell As New DataGridViewTextBoxCell
        colourCell.Style.BackColor = System.Drawing.ColorTranslator.FromHtml(rowItem.Colour)

        datarow.Cells.Add(valueCell)
        datarow.Cells.Add(rangeCell)
        datarow.Cells.Add(colourCell)

        Return datarow
    End Function

    Private Function getRange(rowItem As PhBandDTO, dataCollection As List(Of PhBandDTO), index As Integer) As String
        Dim valueRange As String
        'determine the range values
        If index = 0 Then
            ' Index 0 is tested first, so a list of one band never reads index - 1.
            Dim val11 As Double = Math.Round(rowItem.Value, 2)
            valueRange = "> " + val11.ToString
        ElseIf index = dataCollection.Count - 1 Then
            ' Worked example for values 7.5, 6.0 and 5.0: the ranges are "> 7.5", "6 - 7.49" and
            ' "< 5.99". Each band ends 0.01 below the band above it, and the last row shows only
            ' that upper bound, never its own value.
            Dim val22 As Double = Math.Round(dataCollection(index - 1).Value - 0.01, 2)
            valueRange = "< " + val22.ToString
        Else
            Dim val11 As Double = Math.Round(rowItem.Value, 2)
            Dim val22 As Double = Math.Round(dataCollection(index - 1).Value - 0.01, 2)
            valueRange = val11.ToString + " - " + val22.ToString
        End If
        Return valueRange
    End Function

    Private Sub IsForm_Validate() Implements IsForm.Validate
        formValidatorMain.clearValidationErrors()

        'create a list of datagridviewrows
        Dim rows As New List(Of DataGridViewRow)
        For Each row As DataGridViewRow In Me.phDataGrid.Rows
            rows.Add(row)
        Next

        'create the list of phband values
        Dim doublesList As List(Of Double) = rows.Select(Function(row As DataGridViewRow) As Double
                                                             Return Double.Parse(row.Cells(0).Value)
                                                         End Function).ToList

        'validate to make sure the values are in decending order
        Dim valuesBadIndex As Integer? = FindBadValueIndexDescendingOrder(doublesList)
        ' Equal neighbours pass this check because the order test uses <, so the duplicate check
        ' below is what rejects them.
        If valuesBadIndex.HasValue Then
            formValidatorMain.addValidationError("Values must be in decending order", phDataGrid, 12)
        Else
            'validate for dupes
            Dim duplicatesIndex As Boolean = HasDuplicates(doublesList)
            If duplicatesIndex Then
                formValidatorMain.addValidationError("There cannot be duplicate values", phDataGrid, 12)
            End If
        End If
    End Sub

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return formValidatorMain.isDirty
    End Function

    Function Serialize() As Object Implements IsForm.Serialize
        Dim rows As New List(Of DataGridViewRow)
        ' This reads the grid rather than phBandValues, so colours picked in the dialog are the
        ' ones sent.
        For Each row As DataGridViewRow In Me.phDataGrid.Rows
            rows.Add(row)
        Next

        Dim modelList = rows.Select(Function(row As DataGridViewRow) As UpdatePhBandDTO
                                        ' The colour is carried only by the cell's back colour and
                                        ' not its value. Alpha is dropped, so 255,128,0 is sent as
                                        ' "#FF8000".
                                        Dim styleBackColor As System.Drawing.Color = row.Cells(2).Style.BackColor
                                        Dim hexColour = String.Format("#{0:X2}{1:X2}{2:X2}", styleBackColor.R, styleBackColor.G, styleBackColor.B)
                                        Return New UpdatePhBandDTO(hexColour, Double.Parse(row.Cells(0).Value))
                                    End Function).ToList

        Return modelList
    End Function

    Function Save() As Boolean Implements IsForm.Save
        IsForm_Validate()
        If Not formValidatorMain.isValid() Then
            Return False
        End If
        ' This runs only after validation passes, so invalid bands never reach the confirmation.
        If Not MsgBox("These changes will be applied to all pH maps generated from this point onwards. Existing pH Maps will remain unaffected", MsgBoxStyle.OkCancel, "Are you sure?") = MsgBoxResult.Ok Then
            Return False
        End If

        Dim modelList = Serialize()
        Dim userContext = CoreSecurity.LoggedInUserContext
        Dim response = ExceptionHandling.HandleRequest(Of List(Of PhBandDTO))(Function() BlackBoxAPI.phControllerApi.UpdateDefaultPhValues(userContext.Company.Id, userContext.Group.Id, modelList), Nothing, True, True)
        If response.isSuccessful Then
            MsgBox("pH bands saved successfully", vbOKOnly, "Saved complete")
        Else
            Return False
        End If

        Return True
    End Function

    Private Sub phDataGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles phDataGrid.CellValueChanged
        ' Edits are ignored until a load succeeds. If the load fails this stays False, so edits
        ' never reach phBandValues.
        If Not formLoaded Then Return
        'make sure the cell is a numeric cell
        Dim sValue As String = phDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        Dim dResult As Double = 0
        Dim validParse As Boolean = Double.TryParse(sValue, dResult)

        'update the relevant object value with the newly entered value
        If validParse Then
            ' Row indexes match list indexes because renderGrid builds one row per band in list
            ' order.
            phBandValues(e.RowIndex).Value = phDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            ' The whole grid is rebuilt because one changed value also moves the range shown on
            ' the row below.
            BeginInvoke(New MethodInvoker(Sub() renderGrid(phBandValues))) ' once the grid has ended the edit: it still uses the rows a rebuild replaces
            IsForm_Validate()
        End If
    End Sub

    Private Function FindBadValueIndexDescendingOrder(doublesList As List(Of Double)) As Integer?
        For i As Integer = 0 To doublesList.Count - 2 ' Iterate until the second-to-last element
            If doublesList(i) < doublesList(i + 1) Then
                ' This returns the later index of the first rising pair: 7, 6, 6.5 gives 2. With
                ' fewer than two values the loop never runs and Nothing is returned.
                Return i + 1 ' Found a "bad" value, return its index
            End If
        Next
        Return Nothing
    End Function

    ' Function to check for duplicate values
    Private Function HasDuplicates(doublesList As List(Of Double)) As Boolean
        Dim uniqueList As New HashSet(Of Double)()
        For Each number As Double In doublesList
            If Not uniqueList.Add(number) Then ' HashSet.Add returns False if the item already exists
                Return True ' Duplicate found
            End If
        Next
        Return False ' No duplicates found
    End Function

    'clear and populate the grid with fresh data
    Private Sub renderGrid(phValues As List(Of PhBandDTO))
        Me.phDataGrid.Rows.Clear()
        ' The index is passed along so getRange can read the band above.
        Dim list = phValues.Select(Function(phValue As PhBandDTO, index As Integer) buildRow(phValue, phValues, index)).ToList
        list.ForEach(Function(row As DataGridViewRow) Me.phDataGrid.Rows.Add(row))
    End Sub

    'update button logic
    Private Sub UpdateButton_Click() Handles UpdateButton.Click
        Dim numberOfRows As Integer = Me.phDataGrid.Rows.Count
        ' The difference is taken from the grid's row count, not from the list.
        Dim diff As Decimal = Me.NumberOfBands.Value - numberOfRows
        If diff > 0 Then
            'add some more rows
            For i As Integer = 1 To diff
                ' Each new band sits 0.1 below the last one: from 4.5, adding two bands gives 4.4
                ' and 4.3. When the last band is exactly 0, new bands stay at 0.
                Dim newValue As Double = If(Me.phBandValues.Last.Value = 0, 0, Me.phBandValues.Last.Value - 0.1)
                Me.phBandValues.Add(New PhBandDTO("#000000", newValue))
                renderGrid(phBandValues)
            Next
        ElseIf diff < 0 Then
            'remove some rows
            For i As Integer = diff + 1 To 0
                Me.phBandValues.Remove(Me.phBandValues.Last)
                renderGrid(phBandValues)
            Next
        End If
    End Sub

    'reset button logic
    Private Sub ResetButton_Click(sender As Object, e As EventArgs) Handles ResetButton.Click
        Dim msgBoxChoice As MsgBoxResult = MsgBox("Restoring the default settings will revert the pH bandings and colours to their original state." +
   vbCrLf + vbCrLf +
   "This will only affect pH maps generated from this point onwards, it will not affect existing pH Maps." +
   vbCrLf + vbCrLf +
   "Are you sure you want to continue? (changes take effect immediately)", vbYesNo, "Reset to Default?")
        If Not msgBoxChoice = MsgBoxResult.No Then
            Dim userContext = CoreSecurity.LoggedInUserContext
            ' An empty band list is sent, and the grid then shows whatever bands the service
            ' returns.
            Dim response = ExceptionHandling.HandleRequest(Of List(Of PhBandDTO))(Function() BlackBoxAPI.phControllerApi.UpdateDefaultPhValues(userContext.Company.Id, userContext.Group.Id, New List(Of UpdatePhBandDTO)), Nothing, True, True)
            If response.isSuccessful Then
                Me.phBandValues = response.getData
                renderGrid(response.getData)
                NumberOfBands.Value = response.getData.Count
                ' This clears the selection that rendering leaves on the first cell.
                phDataGrid.Rows(0).Cells(0).Selected = False
            End If
        End If
    End Sub

    'open a colour dialog window when the use clicks on a colour record and let them select a colour
    Private Sub phDataGrid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles phDataGrid.CellClick
        If e.ColumnIndex <> 2 OrElse e.RowIndex < 0 Then Return
        changeColour(e.RowIndex)
    End Sub

    'opens colour box and changes grid colour
    Private Sub changeColour(rowIndex As Integer)
        Using colourBox = New ColorDialog
            Dim dr As DialogResult = colourBox.ShowDialog
            If dr = Windows.Forms.DialogResult.OK Then
                phDataGrid.Item(2, rowIndex).Style.BackColor = colourBox.Color
                phBandValues(rowIndex).Colour = String.Format("#{0:X2}{1:X2}{2:X2}", colourBox.Color.R, colourBox.Color.G, colourBox.Color.B)
                ' Deselecting lets the cell show its new back colour instead of the selection style.
                phDataGrid.Item(2, rowIndex).Selected = False
            End If
        End Using
    End Sub

    Private Sub DataGridView1_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles phDataGrid.CellValidating
        ' Check if it's the pH value column
        If e.ColumnIndex = 0 Then
            ' Empty input is checked before parsing so it gets its own message.
            If String.IsNullOrEmpty(e.FormattedValue?.ToString()) Then
                ' Cancel edit if the cell is empty
                e.Cancel = True
                ' Display an error message
                MessageBox.Show("Cell cannot be empty", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            Dim phValueString = e.FormattedValue
            Dim phValueDouble As Double
            Dim isDouble As Boolean = Double.TryParse(phValueString, phValueDouble)

            If isDouble = False Then
                ' Cancel edit if the input is not numeric
                e.Cancel = True
                ' Display an error message
                MessageBox.Show("Value must be a valid number", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Dim phValue = Double.Parse(e.FormattedValue)
                ' The accepted range is 0 to 14 inclusive. Cancelling keeps the editor open until
                ' the entry is fixed.
                If phValue < 0 OrElse phValue > 14 Then
                    ' Cancel edit if the input is not a valid pH value
                    e.Cancel = True
                    ' Display an error message
                    MessageBox.Show("Value must be a valid pH value", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If
    End Sub

    Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles phDataGrid.EditingControlShowing
        ' Check if the current cell is in the column that should allow decimal numbers
        Dim decimalColumnIndex As Integer = 0
        Dim editBox As TextBox = TryCast(e.Control, TextBox)
        If editBox IsNot Nothing Then RemoveHandler editBox.KeyPress, AddressOf DataGridViewTextBox_KeyPress
        If phDataGrid.CurrentCell.ColumnIndex = decimalColumnIndex Then
            ' Get the editing control, which is a TextBox
            Dim textBox As TextBox = TryCast(e.Control, TextBox)

            If textBox IsNot Nothing Then
                ' Attach the KeyPress event handler for allowing only decimal numbers
                AddHandler textBox.KeyPress, AddressOf DataGridViewTextBox_KeyPress
            End If
        End If
    End Sub

    Private Sub DataGridViewTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Allow digits (0-9), control keys such as backspace, and the decimal point
        If Not (Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) OrElse e.KeyChar = "."c) Then
            e.Handled = True
        End If
    End Sub

    Private Sub DataGridView1_RowCountChanged(ByVal sender As Object, ByVal e As EventArgs) Handles phDataGrid.RowsAdded, phDataGrid.RowsRemoved
        ' Calculate the total height of rows and column headers
        Dim rowsHeight As Integer = Me.phDataGrid.Rows.GetRowsHeight(DataGridViewElementStates.None)
        Dim columnHeadersHeight As Integer = Me.phDataGrid.ColumnHeadersHeight

        ' Get the width of the vertical scrollbar
        Dim verticalScrollbarWidth As Integer = Me.phDataGrid.Width - Me.phDataGrid.ClientSize.Width

        ' Set the height of the DataGridView based on the rows, column headers, and scrollbar
        Dim totalHeight As Integer = columnHeadersHeight + rowsHeight + verticalScrollbarWidth

        ' Set the height of the DataGridView
        Me.phDataGrid.Height = totalHeight
        ' Validation reruns on every add or remove, including once for each row that renderGrid
        ' adds.
        IsForm_Validate()
    End Sub
End Class
