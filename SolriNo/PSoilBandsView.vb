' Edits the P soil bands for the logged-in user's company and group. The bands are fetched from
' the soil band API on load, kept in pBandValues, and drawn into pDataGrid as rows of value,
' derived max, index and colour. Value edits, index edits and band-count changes update
' pBandValues and then rebuild the whole grid from it; colour picks change the list and the colour
' cell directly. Validation reads the values back out of the grid and requires them strictly
' descending with no repeats. It runs after edits and whenever rows are added or removed. Save
' validates, asks for confirmation, serializes the grid rows and sends them, while Reset sends an
' empty list and redraws from whatever the API returns.
Imports Alriria.BlackBoxAPI.Client
Imports Alriria.BlackBoxAPI.Client.Model

Public Class PSoilBandsView
    Implements IsForm
    ''' <summary>
    ''' Band list the grid is rebuilt from, with grid row i built from item i; it stays Nothing if
    ''' the load request fails.
    ''' </summary>
    Private pBandValues As List(Of PSoilBandDTO)
    ''' <summary>
    ''' Set only after a successful load; until then the cell-change handler ignores edits.
    ''' </summary>
    Private formLoaded = False
    Private formValidatorMain As FormValidation

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        formValidatorMain = New FormValidation(MainLayoutPanel)
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub PMappingSettingsView_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim userContext = CoreSecurity.LoggedInUserContext
        ' The fetch runs through the shared request handler; on failure nothing is drawn and
        ' formLoaded stays False.
        Dim res = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.soilBandController.GetDefaultPValues(userContext.Company.Id, userContext.Group.Id))
        If res.isSuccessful Then
            Dim data = res.getData
            pBandValues = data
            renderGrid(data)
            NumberOfBands.Value = data.Count
            formLoaded = True
        End If
    End Sub

    Private Function buildRow(rowItem As PSoilBandDTO, dataCollection As List(Of PSoilBandDTO), index As Integer) As DataGridViewRow
        Dim rowMax = getMax(rowItem, dataCollection, index)
        Dim row As New DataGridViewRow
        Dim pValue As New DataGridViewTextBoxCell
        ' Whole numbers are shown as they are and others with two decimals, e.g. 5 shows as "5"
        ' and 2.5 as "2.50".
        pValue.Value = If(Integer.TryParse(CStr(rowItem.Value), Nothing), rowItem.Value.ToString, rowItem.Value.ToString("F2"))
        Dim pMax As New DataGridViewTextBoxCell
        pMax.Value = rowMax
        Dim pIndexCell As New DataGridViewTextBoxCell
        pIndexCell.Value = rowItem.Index
        Dim pColour = New DataGridViewTextBoxCell
        pColour.Style.BackColor = System.Drawing.ColorTranslator.FromHtml(rowItem.Colour)

        ' Add the cells to the row
        row.Cells.Add(pValue)

        ' The bottom band's value cannot be edited; shrinking the band count sets it to 0.
        If index = dataCollection.Count - 1 Then
            pValue.ReadOnly = True
            pValue.Style.BackColor = Drawing.SystemColors.Control
        End If

        row.Cells.Add(pMax)
        row.Cells.Add(pIndexCell)
        row.Cells.Add(pColour)

        Return row
    End Function

    ''' <summary>
    ''' The max text for a band sits just below the value of the band above it. The first row shows
    ''' "&gt; value" (e.g. "&gt; 30"), a whole previous value drops by 1 (30 gives "29"), and any
    ''' other drops by 0.01 and is rounded to two places (12.5 gives "12.49"). Because it depends on
    ''' the previous row, the whole grid is rebuilt when any value changes.
    ''' </summary>
    Private Function getMax(rowItem As PSoilBandDTO, dataCollection As List(Of PSoilBandDTO), index As Integer) As String
        If index = 0 Then
            Return "> " + rowItem.Value.ToString
        Else
            Dim prevValue = CStr(dataCollection(index - 1).Value)
            Return CDbl(If(Integer.TryParse(prevValue, Nothing), dataCollection(index - 1).Value - 1, (dataCollection(index - 1).Value - 0.01).ToString("F2"))).ToString
        End If
    End Function

    Private Sub IsForm_Validate() Implements IsForm.Validate
        formValidatorMain.clearValidationErrors()

        Dim rows As New List(Of DataGridViewRow)
        For Each row As DataGridViewRow In pDataGrid.Rows
            rows.Add(row)
        Next
        ' Values come from the grid text, not pBandValues; edited cells have already passed the
        ' numeric check in CellValidating.
        Dim values As List(Of Double) = rows.Select(Function(row) (Double.Parse(CStr(row.Cells(0).Value)))).ToList()

        ' The returned index is Nothing or at least 1, so this is true exactly when some value is
        ' larger than the one before it, e.g. 30, 20, 25 fails at index 2. Equal neighbours pass
        ' here and are caught as duplicates instead, e.g. 30, 20, 20.
        Dim badValueIndex = FindBadValueIndexDescendingOrder(values)
        If badValueIndex Then
            formValidatorMain.addValidationError("Values must be in decending order", pDataGrid, 12)
            Return
        Else
            If HasDuplicates(values) Then
                formValidatorMain.addValidationError("There cannot be duplicate values", pDataGrid, 12)
                Return
            End If
        End If
    End Sub
    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return formValidatorMain.isDirty
    End Function
    ''' <summary>
    ''' Builds one update item per grid row in display order. The colour comes from the cell
    ''' background as #RRGGBB with alpha dropped, the index text from column 2 and the value parsed
    ''' from column 0. The list is returned as Object, so Save casts it back.
    ''' </summary>
    Public Function Serialize() As Object Implements IsForm.Serialize

        Dim rows As New List(Of DataGridViewRow)
        For Each row As DataGridViewRow In pDataGrid.Rows
            rows.Add(row)
        Next

        Dim serializedDataGrid = rows.Select(Function(row)
                                                 Dim backgroundColor As Color = row.Cells(3).Style.BackColor
                                                 Dim hexColor As String = String.Format("#{0:X2}{1:X2}{2:X2}", backgroundColor.R, backgroundColor.G, backgroundColor.B)

                                                 Return New UpdateSoilBandDTO(hexColor, CStr(row.Cells(2).Value), Double.Parse(CStr(row.Cells(0).Value)))
                                             End Function).ToList
        Return serializedDataGrid
    End Function

    ''' <summary>
    ''' Returns True only when validation passes, the user confirms with OK and the update request
    ''' succeeds; otherwise the grid is left as it is.
    ''' </summary>
    Public Function Save() As Boolean Implements IsForm.Save
        'DO VALIDATE
        IsForm_Validate()

        If Not formValidatorMain.isValid() Then
            Return False
        End If

        'ARE YOU SURE?
        Dim dialogAreYouSure = MsgBox("These changes will be applied to all P maps generated from this point onwards. Existing P Maps will remain unaffected", MsgBoxStyle.OkCancel, "Are you sure?")
        If dialogAreYouSure <> MsgBoxResult.Ok Then
            Return False
        End If

        'SAVE
        Dim serializedDataGrid = Serialize()
        Dim userContext = CoreSecurity.LoggedInUserContext
        Dim res = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.soilBandController.UpdateDefaultPValues(userContext.Company.Id, userContext.Group.Id, CType(serializedDataGrid, List(Of UpdateSoilBandDTO))))
        If Not res.isSuccessful Then
            Return False
        End If

        MsgBox("P bands saved successfully", MsgBoxStyle.OkOnly, "Saved complete")
        Return True
    End Function
    Private Sub pDataGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles pDataGrid.CellValueChanged
        ' Ignores changes until the first successful load, when pBandValues exists.
        Dim FormLoadNotComplete = Not formLoaded
        If FormLoadNotComplete Then Exit Sub
        'must output value as double
        If e.ColumnIndex = 0 Then
            Dim val = pDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            ' Text that is not a number leaves pBandValues untouched and skips the redraw and
            ' validation.
            If Not Double.TryParse(CStr(val), Nothing) Then
                Return
            End If
            pBandValues.Item(e.RowIndex).Value = CDbl(pDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
        End If

        If e.ColumnIndex = 2 Then
            pBandValues.Item(e.RowIndex).Index = CStr(pDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
        End If

        BeginInvoke(New MethodInvoker(Sub() renderGrid(pBandValues))) ' once the grid has ended the edit: it still uses the rows a rebuild replaces
        ' Validates the grid as it stands now, before the deferred rebuild runs.
        IsForm_Validate()
    End Sub

    ''' <summary>
    ''' Returns the first index whose value is greater than the one before it, or Nothing for
    ''' sorted, empty or single-item lists.
    ''' </summary>
    Private Function FindBadValueIndexDescendingOrder(doublesList As List(Of Double)) As Integer?
        For i As Integer = 0 To doublesList.Count - 2
            If doublesList(i) < doublesList(i + 1) Then
                Return i + 1
            End If
        Next
        Return Nothing
    End Function

    Private Function HasDuplicates(doublesList As List(Of Double)) As Boolean
        Dim uniqueValues As New HashSet(Of Double)()
        For Each value As Double In doublesList
            ' Uses exact Double equality, so 2.5 and 2.50 collide but 2.5 and 2.500001 do not.
            If Not uniqueValues.Add(value) Then
                Return True ' If Add returns false, it means the value already exists
            End If
        Next
        Return False
    End Function

    Private Sub renderGrid(pValues As List(Of PSoilBandDTO))
        'draw the datagrid
        pDataGrid.Rows.Clear()
        ' Each row gets its position so buildRow can read the previous item for the max and mark
        ' the last row read-only. Clearing and adding rows fires the row-count handler, which
        ' resizes the grid and revalidates.
        pValues.Select(Function(pValue, index)
                           Return buildRow(pValue, pValues, index)
                       End Function).ToList.ForEach(Function(row) pDataGrid.Rows.Add(row))
    End Sub

    Private Sub UpdateButton_Click() Handles UpdateButton.Click
        Dim rowCount = pDataGrid.Rows.Count()
        ' diff is the wanted band count minus the rows shown, e.g. 7 wanted with 5 shown adds two
        ' bands.
        Dim diff = NumberOfBands.Value - rowCount
        If diff > 0 Then
            For index As Integer = 1 To CInt(diff)
                ' Each added band is black with index "0" and a value 0.1 below the current last,
                ' e.g. 5 then 4.9 and 4.8; a last value of 0 gives another 0.
                Dim newValue = If(pBandValues.Last().Value = 0, 0, pBandValues.Last().Value - 0.1)
                pBandValues.Add(New PSoilBandDTO("#000000", "0", newValue))
                renderGrid(pBandValues)
            Next
        ElseIf diff < 0 Then
            ' Runs -diff times, e.g. diff = -2 loops from -1 to 0. Each pass drops the last band
            ' and sets the new last one's value to 0, matching its read-only bottom cell.
            For index As Integer = CInt(diff + 1) To 0
                pBandValues.Remove(pBandValues.Last())
                pBandValues.Last().Value = 0
                renderGrid(pBandValues)
            Next
        End If
    End Sub

    Private Sub ResetButton_Click(sender As Object, e As EventArgs) Handles ResetButton.Click
        Dim dialogAreYouSure = MsgBox("Restoring the default settings will revert the P bandings and colours to their original state." +
                                      ControlChars.NewLine + ControlChars.NewLine + "This will only affect P maps generated from this point onwards, it will not affect existing P Maps." +
                                      ControlChars.NewLine + ControlChars.NewLine + "Are you sure you want to continue? (changes take effect immediately)", MsgBoxStyle.YesNo, "Reset to Default?")
        If dialogAreYouSure = MsgBoxResult.No Then
            Return
        End If

        Dim userContext = CoreSecurity.LoggedInUserContext
        ' Sends an empty band list and replaces the local list and grid with the bands in the
        ' response.
        Dim res = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.soilBandController.UpdateDefaultPValues(userContext.Company.Id, userContext.Group.Id, New List(Of UpdateSoilBandDTO)))
        If res.isSuccessful Then
            Dim data = res.getData
            pBandValues = data
            renderGrid(data)
            NumberOfBands.Value = data.Count
            pDataGrid.Rows(0).Cells(0).Selected = False
        End If
    End Sub

    Private Sub pDataGrid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles pDataGrid.CellClick
        ' RowIndex is -1 for the header, so header clicks on the colour column do nothing.
        If e.ColumnIndex = 3 AndAlso e.RowIndex >= 0 Then
            changeColour(e.RowIndex)
        End If
    End Sub

    Private Sub changeColour(rowIndex As Integer)
        Using colorDialog As New ColorDialog()

            If colorDialog.ShowDialog() = DialogResult.OK Then
                ' Updates both the grid cell, which Serialize reads, and pBandValues, which the
                ' next rebuild uses; no rebuild is needed because colour feeds no derived column.
                pDataGrid(3, rowIndex).Style.BackColor = colorDialog.Color
                Dim hexColor As String = String.Format("#{0:X2}{1:X2}{2:X2}", colorDialog.Color.R, colorDialog.Color.G, colorDialog.Color.B)
                pBandValues.Item(rowIndex).Colour = hexColor
                ' Deselecting lets the new background show instead of the selection colour.
                pDataGrid(3, rowIndex).Selected = False
            End If
        End Using
    End Sub

    Private Sub DataGridView1_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles pDataGrid.CellValidating
        ' Only validate cells in the specific column
        If e.ColumnIndex = 0 OrElse e.ColumnIndex = 2 Then
            ' Validate that a cell cannot be an empty value
            If String.IsNullOrEmpty(e.FormattedValue?.ToString()) Then
                ' Cancelling keeps the cell in edit mode, so an empty or non-numeric value cannot
                ' be committed to CellValueChanged or the parsing in validation.
                e.Cancel = True
                MessageBox.Show("Cell cannot be empty", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
        End If

        ' Validate that the value must be a number
        If e.ColumnIndex = 0 Then
            Dim value As Double
            If Not Double.TryParse(CStr(e.FormattedValue), value) Then
                e.Cancel = True
                MessageBox.Show("Value must be a valid number", "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
        End If
    End Sub

    Private Sub DataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles pDataGrid.EditingControlShowing
        'datagrid column 1 (Index 0)
        Dim columnIndex As Integer = 0

        If pDataGrid.CurrentCell.ColumnIndex = columnIndex Then
            Dim textbox As TextBox = TryCast(e.Control, TextBox)
            If textbox IsNot Nothing Then
                ' Attach the KeyPress event handler
                RemoveHandler textbox.KeyPress, AddressOf DataGridViewTextBox_KeyPress
                AddHandler textbox.KeyPress, AddressOf DataGridViewTextBox_KeyPress
            End If
        End If
    End Sub

    Private Sub DataGridViewTextBox_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Only numeric input
        If pDataGrid.CurrentCell.ColumnIndex = 0 Then
            ' Allows digits, the decimal point and control keys such as Backspace; a minus sign is
            ' blocked, and repeated points are left to CellValidating.
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "."c Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub DataGridView1_RowCountChanged(sender As Object, e As EventArgs) Handles pDataGrid.RowsAdded, pDataGrid.RowsRemoved
        ' Auto resize grid and buttons
        Dim totalRowHeight As Integer = pDataGrid.Rows.GetRowsHeight(DataGridViewElementStates.None)
        Dim headersHeight As Integer = pDataGrid.ColumnHeadersHeight
        ' The difference between outer and client width is used as the border allowance added to
        ' the header and row heights.
        Dim borderHeight As Integer = pDataGrid.Width - pDataGrid.ClientSize.Width
        Dim totalHeight As Integer = headersHeight + totalRowHeight + borderHeight
        pDataGrid.Height = totalHeight
        ' Revalidates after every add or remove, so each row added during a rebuild triggers a
        ' validation pass.
        IsForm_Validate()
    End Sub

End Class
