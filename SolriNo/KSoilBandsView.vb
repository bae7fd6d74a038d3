' Edits the default K soil bands for the logged-in user's company and group. Bands are fetched
' from the soil band controller on load, held in kBandValues, and drawn into kDataGrid as four
' columns: minimum, derived maximum, index and colour. Cell edits, colour picks and band-count
' changes write into kBandValues first, and renderGrid then rebuilds every row from it by
' position. Validation runs after each edit and each row count change, and again in Save, which
' confirms with the user, converts the grid rows to update DTOs and sends them. Reset sends an
' empty update list and shows whatever bands the controller returns.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class KSoilBandsView
    Implements IsForm

    ''' <summary>
    ''' Ordered band list behind the grid: renderGrid builds grid row N from item N, so adding or
    ''' removing items here and re-rendering keeps the rows aligned. It stays Nothing if the initial
    ''' load fails.
    ''' </summary>
    Dim kBandValues As List(Of KSoilBandDTO)

    ''' <summary>
    ''' Set only after a successful load. Until then CellValueChanged ignores changes, so filling
    ''' the grid during load cannot write into kBandValues or trigger a re-render.
    ''' </summary>
    Dim formLoaded = False

    ''' <summary>
    ''' Covers the controls inside MainLayoutPanel. IsForm_Validate clears and refills its errors,
    ''' and Save reads isValid from it.
    ''' </summary>
    Dim formValidatorMain As FormValidation

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        formValidatorMain = New FormValidation(MainLayoutPanel)

    End Sub

    Private Sub KMappingSettingsView_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim userContext = CoreSecurity.LoggedInUserContext
        ' The logged-in user's company and group ids select which band set is read. On failure
        ' nothing is rendered and formLoaded stays False.
        Dim kValues = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.soilBandController.GetDefaultKValues(userContext.Company.Id, userContext.Group.Id), Nothing, True, True)
        If kValues.isSuccessful Then
            Dim loadedBands = kValues.getData
            kBandValues = loadedBands
            renderGrid(loadedBands)
            ' Only sets the count control to match. Rows change from it only when UpdateButton is
            ' clicked.
            NumberOfBands.Value = loadedBands.Count
            formLoaded = True
        End If
    End Sub

    ''' <summary>
    ''' Builds one grid row in column order minimum, maximum, index, colour. The maximum depends on
    ''' the previous item in dataCollection, which is why the whole list and the position are passed
    ''' in.
    ''' </summary>
    Private Function buildRow(rowItem As KSoilBandDTO, dataCollection As List(Of KSoilBandDTO), index As Integer) As DataGridViewRow
        Dim maxValue = getMax(rowItem, dataCollection, index)
        Dim viewRow As New DataGridViewRow

        ' Whole numbers keep their plain text while fractions are fixed to two decimals, e.g. 3
        ' shows as "3" and 2.456 as "2.46".
        Dim kminCell = New DataGridViewTextBoxCell() With {.Value = If(Integer.TryParse(rowItem.Value, Nothing), rowItem.Value.ToString, rowItem.Value.ToString("F2"))}
        Dim kMaxCell = New DataGridViewTextBoxCell() With {.Value = maxValue}
        Dim kIndexCell = New DataGridViewTextBoxCell() With {.Value = rowItem.Index}
        Dim colourCell = New DataGridViewTextBoxCell()
        ' The colour is stored as an HTML colour string and shown only as the cell's background,
        ' with no text.
        colourCell.Style.BackColor = ColorTranslator.FromHtml(rowItem.Colour)

        viewRow.Cells.Add(kminCell)
        ' any cell containing the highest kValue should be read only
        If index = dataCollection.Count - 1 Then
            ' The lock is by position: only the final row's minimum cell is read-only and greyed,
            ' whatever its value.
            kminCell.ReadOnly = True
            kminCell.Style.BackColor = System.Drawing.SystemColors.Control
        End If
        viewRow.Cells.Add(kMaxCell)
        viewRow.Cells.Add(kIndexCell)
        viewRow.Cells.Add(colourCell)
        Return viewRow
    End Function

    ''' <summary>
    ''' The first row has no neighbour above it, so it shows "&gt; " plus its own value, e.g. "&gt;
    ''' 10". Other rows end just below the previous row's minimum: one less when that value is
    ''' whole, 0.01 less otherwise. For example, a previous value of 5 gives 4 and 2.5 gives 2.49.
    ''' </summary>
    Private Function getMax(rowItem As KSoilBandDTO, dataCollection As List(Of KSoilBandDTO), index As Integer) As String
        If index = 0 Then
            Return "> " & rowItem.Value.ToString
        Else
            Dim newMax As Double = If(Integer.TryParse(dataCollection.Item(index - 1).Value, Nothing), dataCollection.Item(index - 1).Value - 1, (dataCollection.Item(index - 1).Value - 0.01).ToString("F2"))
            Return newMax.ToString
        End If
    End Function

    ''' <summary>
    ''' Reads the minimum column from the grid rows rather than kBandValues, so it checks what is on
    ''' screen. Double.Parse needs each of those cells to hold a number, which CellValidating
    ''' enforces for edits.
    ''' </summary>
    Private Sub IsForm_Validate() Implements IsForm.Validate
        formValidatorMain.clearValidationErrors()

        Dim kBands As New List(Of DataGridViewRow)

        For Each row As DataGridViewRow In kDataGrid.Rows
            kBands.Add(row)
        Next
        Dim bandValues = kBands.Select(Function(row) Double.Parse(row.Cells(0).Value)).ToList
        Dim badValuesIndex = FindBadValueIndexDescendingOrder(bandValues)

        ' FindBadValueIndexDescendingOrder returns Nothing when the order is fine, and comparing
        ' Nothing with 0 is not True. So only a real position, which is 1 or more, adds the error;
        ' e.g. 3, 2, 5 gives 2.
        If badValuesIndex <> 0 Then
            formValidatorMain.addValidationError("Values must be in decending order", kDataGrid, 12)
        Else

            ' Duplicates are checked only once the order passes, since 3, 2, 2 is not out of order
            ' but still repeats 2.
            If HasDuplicates(bandValues) Then
                formValidatorMain.addValidationError("There cannot be duplicate values", kDataGrid, 12)
            End If
        End If

    End Sub

    Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return formValidatorMain.isDirty
    End Function

    Function Serialize() As Object Implements IsForm.Serialize
        Dim kBands As New List(Of DataGridViewRow)

        For Each row As DataGridViewRow In kDataGrid.Rows
            kBands.Add(row)
        Next

        ' Rows are mapped in grid order, so the update list keeps the displayed band order. The
        ' derived maximum column is not sent.
        Dim updateDtos = kBands.Select(Function(row)
                                           Dim newColor = row.Cells(3).Style.BackColor
                                           ' The colour is rebuilt as #RRGGBB from the cell
                                           ' background, e.g. R 255, G 128, B 0 becomes #FF8000.
                                           Dim newHex = $"#{newColor.R:X2}{newColor.G:X2}{newColor.B:X2}"
                                           Return New UpdateSoilBandDTO(newHex, row.Cells(2).Value, Double.Parse(row.Cells(0).Value))
                                       End Function)

        Return updateDtos.ToList
    End Function


    ''' <summary>
    ''' Returns False without sending anything when validation fails or the user cancels the
    ''' warning, and also returns False if the request fails.
    ''' </summary>
    Function Save() As Boolean Implements IsForm.Save
        IsForm_Validate()

        If Not formValidatorMain.isValid() Then
            Return False
        End If

        'Notify user about the implications fo saving changes 
        Dim userChoice = MsgBox("These changes will be applied to all K maps generated from this point onwards. Existing K Maps will remain unaffected", MsgBoxStyle.OkCancel, "Are you sure?")

        If MsgBoxResult.Ok <> userChoice Then
            Return False
        End If

        ' Serialize reads the grid, so the values currently on screen are what gets sent.
        Dim serializedBands = Serialize()
        Dim userContext = CoreSecurity.LoggedInUserContext
        Dim kValue = ExceptionHandling.HandleRequest(
            Function()
                Return BlackBoxAPI.soilBandController.UpdateDefaultKValues(userContext.Company.Id, userContext.Group.Id, serializedBands)
            End Function, Nothing, True, True)

        If Not kValue.isSuccessful Then
            Return False
        End If

        MsgBox("K bands saved successfully", , "Saved complete")

        Return True
    End Function

    Private Sub kDataGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles kDataGrid.CellValueChanged
        If Not formLoaded Then
            Return
        End If

        ' Update the stored value upon changing the K Min cell value
        If e.ColumnIndex = 0 Then
            Dim cellValue As String = kDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            Dim outVal As Double = 0
            If Double.TryParse(cellValue, outVal) Then
                kBandValues(e.RowIndex).Value = kDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            Else
                ' A value that does not parse leaves kBandValues unchanged and skips both the
                ' re-render and validation.
                Exit Sub
            End If
        End If

        'Update the stored value if index has changed
        If e.ColumnIndex = 2 Then
            kBandValues(e.RowIndex).Index = kDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        End If
        ' Rebuilding recomputes every maximum from the new minimums, e.g. changing the first row
        ' from 10 to 12 makes the second row's maximum 11.
        BeginInvoke(New MethodInvoker(Sub() renderGrid(kBandValues))) ' once the grid has ended the edit: it still uses the rows a rebuild replaces
        IsForm_Validate()
    End Sub

    ''' <summary>
    ''' Scans adjacent pairs and returns the position of the first value larger than the one before
    ''' it. Equal neighbours pass. Lists with fewer than two items, or already descending ones,
    ''' return Nothing.
    ''' </summary>
    Private Function FindBadValueIndexDescendingOrder(doublesList As List(Of Double)) As Integer?
        For i As Integer = 0 To doublesList.Count - 2
            If doublesList(i) < doublesList(i + 1) Then
                Return i + 1
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Uses exact Double equality, so 2.5 and 2.50 are duplicates but 2.5 and 2.5000001 are not.
    ''' </summary>
    Private Function HasDuplicates(doublesList As List(Of Double)) As Boolean
        ' Use HashSet to store unique values
        Dim uniqueValues As New HashSet(Of Double)()

        ' Iterate through the list
        For Each value As Double In doublesList
            ' If the value already exists in the HashSet, it's a duplicate
            If Not uniqueValues.Add(value) Then
                Return True ' Found a duplicate
            End If
        Next

        ' No duplicates found
        Return False
    End Function

    Private Sub renderGrid(kValues As List(Of KSoilBandDTO))
        'Updates with latest value if already loaded

        kDataGrid.Rows.Clear()

        ' Each Rows.Add raises RowsAdded, so the grid height and validation are recalculated once
        ' per row added.
        kValues.Select(Function(kValue, index) buildRow(kValue, kValues, index)).ToList.ForEach(Function(row) kDataGrid.Rows.Add(row))
    End Sub

    Private Sub UpdateButton_Click() Handles UpdateButton.Click
        If kBandValues Is Nothing Then Exit Sub
        Dim currentNumBands = kDataGrid.Rows.Count
        ' The difference between the count control and the current row count decides the
        ' direction, e.g. 5 rows and a count of 7 adds two bands.
        Dim numBandChange = CDec(NumberOfBands.Value - currentNumBands)

        If numBandChange > 0 Then
            For i As Integer = 1 To CInt(numBandChange)
                ' Each new band starts 0.1 below the current last band, or at 0 when the last is
                ' already 0; e.g. a last value of 0.5 yields 0.4, then 0.3. New bands are black.
                Dim newValue = If(kBandValues.Last.Value = 0, 0, kBandValues.Last.Value - 0.1)
                kBandValues.Add(New KSoilBandDTO("#000000", "0", newValue))
                renderGrid(kBandValues)
            Next
            Exit Sub
        End If

        If numBandChange < 0 Then
            ' Runs once per band removed, e.g. a change of -2 loops over -1 and 0. After each
            ' removal, the new last band's value is set to 0.
            For i As Integer = CInt(numBandChange + 1) To 0

                kBandValues.Remove(kBandValues.Last)
                kBandValues.Last.Value = 0

                renderGrid(kBandValues)
            Next
        End If
    End Sub

    Private Sub ResetButton_Click(sender As Object, e As EventArgs) Handles ResetButton.Click
        Dim userChoice = MsgBox("Restoring the default settings will revert the K bandings and colours to their original state." & vbNewLine & vbNewLine &
                                "This will only affect K maps generated from this point onwards, it will not affect existing K Maps." & vbNewLine & vbNewLine & "Are you sure you want to continue? (changes take effect immediately)", MsgBoxStyle.YesNo, "Reset to Default?")

        If MsgBoxResult.No = userChoice Then
            Return
        End If

        Dim userContext = CoreSecurity.LoggedInUserContext
        ' The reset is a call to UpdateDefaultKValues with an empty list, made at once rather than
        ' through Save. The bands it returns replace kBandValues and the grid.
        Dim defaultKValues = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.soilBandController.UpdateDefaultKValues(userContext.Company.Id, userContext.Group.Id, New List(Of UpdateSoilBandDTO)), Nothing, True, True)

        If defaultKValues.isSuccessful Then
            Dim defaultBands = defaultKValues.getData
            kBandValues = defaultBands
            renderGrid(defaultBands)
            NumberOfBands.Value = defaultBands.Count
            ' Clears the selection on the first minimum cell so its highlight does not cover the
            ' new values. Rows(0) must exist here.
            kDataGrid.Rows(0).Cells(0).Selected = False
        End If
    End Sub

    Private Sub kDataGrid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles kDataGrid.CellClick
        ' RowIndex -1 is the header row, so header clicks on the colour column do nothing.
        If e.ColumnIndex = 3 AndAlso e.RowIndex >= 0 Then changeColour(e.RowIndex)
    End Sub

    ''' <summary>
    ''' The colour goes both to the cell background, which Serialize reads, and to kBandValues,
    ''' which the next renderGrid reads. A style change raises no CellValueChanged, so nothing is
    ''' rebuilt.
    ''' </summary>
    Private Sub changeColour(rowIndex As Integer)
        Dim colorChangeDialogue As New ColorDialog
        If colorChangeDialogue.ShowDialog = Windows.Forms.DialogResult.OK Then
            kDataGrid(3, rowIndex).Style.BackColor = colorChangeDialogue.Color

            Dim newHex As String = $"#{colorChangeDialogue.Color.R:X2}{colorChangeDialogue.Color.G:X2}{colorChangeDialogue.Color.B:X2}"
            kBandValues(rowIndex).Colour = newHex
            ' Deselecting lets the new background show instead of the selection colour.
            kDataGrid(3, rowIndex).Selected = False
        End If
    End Sub

    ''' <summary>
    ''' Cancelling keeps the user in the cell until the text is fixed. Only the minimum and index
    ''' columns are checked for emptiness, and only the minimum must parse as a Double.
    ''' </summary>
    Private Sub DataGridView1_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles kDataGrid.CellValidating
        If e.ColumnIndex = 0 OrElse e.ColumnIndex = 2 Then
            If String.IsNullOrEmpty(e.FormattedValue?.ToString()) Then
                e.Cancel = True
                MessageBox.Show("Cell cannot be empty", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
        End If

        If e.ColumnIndex = 0 Then
            Dim cellValue As String = e.FormattedValue
            Dim outVal As Double = 0
            If Not Double.TryParse(cellValue, outVal) Then
                e.Cancel = True
                MessageBox.Show("Value must be a valid number", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If


    End Sub

    Private Sub DataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles kDataGrid.EditingControlShowing
        ' Check if the cell being edited is the one you want to restrict input for
        Dim targetColumnIndex As Integer = 0

        ' Ensure that we are editing the desired cell
        If kDataGrid.CurrentCell.ColumnIndex = targetColumnIndex Then
            ' Attach the KeyPress event handler to restrict input
            Dim editBox As TextBox = TryCast(e.Control, TextBox)
            If editBox IsNot Nothing Then
                ' The grid reuses its editing TextBox, so the handler is removed before it is
                ' added, which stops it being attached more than once.
                RemoveHandler editBox.KeyPress, AddressOf DataGridViewTextBox_KeyPress
                AddHandler editBox.KeyPress, AddressOf DataGridViewTextBox_KeyPress
            End If
        End If
    End Sub

    ''' <summary>
    ''' The column is checked again because the reused TextBox keeps this handler when it later
    ''' edits another column. Minus signs and letters are blocked, so negatives cannot be typed.
    ''' Several decimal points can still be typed, and CellValidating rejects the result if it does
    ''' not parse.
    ''' </summary>
    Private Sub DataGridViewTextBox_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Check if the current cell is the restricted cell
        If kDataGrid.CurrentCell.ColumnIndex = 0 Then
            ' If the entered character is not a digit, control character, or decimal point, set Handled to true
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resizes the grid to fit all rows: header height, plus total row height, plus the
    ''' outer-minus-client width as the border allowance. It then revalidates because the row set
    ''' changed.
    ''' </summary>
    Private Sub DataGridView1_RowCountChanged(sender As Object, e As EventArgs) Handles kDataGrid.RowsRemoved, kDataGrid.RowsAdded
        Dim rowHeight As Integer = kDataGrid.Rows.GetRowsHeight(DataGridViewElementStates.None)
        Dim columnHeaderHeight As Integer = kDataGrid.ColumnHeadersHeight
        Dim borderHeight As Integer = kDataGrid.Width - kDataGrid.ClientSize.Width
        Dim preferredHeight As Integer = columnHeaderHeight + rowHeight + borderHeight
        kDataGrid.Height = preferredHeight
        IsForm_Validate()
    End Sub
End Class
