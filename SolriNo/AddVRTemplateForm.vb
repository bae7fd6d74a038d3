' Lets the user define a variable-rate template, made of a name, a lime input product, a target
' pH, a maximum lime rate and a grid of colour-coded pH bands that each carry a rate. The bands
' live in a BindingList bound to phDataGrid. Edits in the pH column write into that list on every
' keystroke, and reRenderRanges then rebuilds each band's Range text from its neighbours' pH
' values. Two FormValidation instances check the main fields and the band panel, and they
' revalidate live only after Save has marked them dirty. Save validates both, then sends what
' Serialize reads back from the grid cells and the dropdown to the template API.
Imports System.ComponentModel
Imports Alriria.BlackBoxAPI.Client.Model

Public Class AddVRTemplateForm
    Implements IsForm
    ''' <summary>
    ''' Backing list for phDataGrid. Grid row i is assumed to be bandValues(i), and CellFormatting
    ''' and changeColour index it by the grid's row index on that basis.
    ''' </summary>
    Dim bandValues As BindingList(Of VRTemplateDataItem)

    ''' <summary>
    ''' Stays False until Load has bound the grid and filled the dropdown, so handlers that fire
    ''' during binding do nothing.
    ''' </summary>
    Private formLoaded = False
    ''' <summary>
    ''' Covers MainLayoutPanel (name, lime input, target pH), while formValidatorBand covers
    ''' BandLayoutPanel (max rate and band grid); getDirtyStatus reports dirty if either is.
    ''' </summary>
    Private formValidatorMain As FormValidation
    Private formValidatorBand As FormValidation

    Public Sub New()
        InitializeComponent()
        formValidatorMain = New FormValidation(MainLayoutPanel)
        formValidatorBand = New FormValidation(BandLayoutPanel)
    End Sub

    Private Sub AddVRTemplateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' No argument is passed, so all bands start with pH zero; the first band's pH is replaced
        ' by the target pH further down.
        Dim bandValuesInitial = getDefaultValues()

        Dim bandValueList = bandValuesInitial.Select(Function(band, index) buildData(band, bandValuesInitial, index)).ToList()
        Dim bandValuesNew = New BindingList(Of VRTemplateDataItem)(bandValueList)
        phDataGrid.DataSource = bandValuesNew
        bandValues = bandValuesNew

        ' Set only after the grid and dropdown are ready, which lets the gated handlers start
        ' working from here on.
        initLimeInputs()

        formLoaded = True

        ShowRangeCheckBox.Checked = True

        ' The first band always mirrors the target pH; TargetPHNumeric_ValueChanged keeps them in
        ' step later.
        bandValues(0).PhValue = TargetPHNumeric.Value.ToString("F2")

        ' Recomputes every range from the bound list, replacing the provisional ranges buildData
        ' produced, and refreshes the grid so the colour swatches paint now that formLoaded is
        ' True.
        reRenderRanges()

    End Sub

    Private Sub grid1_CellFormatting(ByVal sender As Object,
            ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) _
        Handles phDataGrid.CellFormatting

        If formLoaded = False Then

            Return
        End If

        Dim row As DataGridViewRow = Me.phDataGrid.Rows(e.RowIndex)

        ' The pH column shows two decimals even though the text typed in the editor is stored
        ' unformatted, e.g. a stored "6.5" displays as "6.50".
        If e.ColumnIndex = 0 Then

            Dim formattedValue As String = e.Value

            Dim doubleValue As Double = 0

            If Double.TryParse(formattedValue, doubleValue) Then

                e.Value = (Double.Parse(e.Value)).ToString("F2")

            End If
        End If

        ' Column 3 is a colour swatch. Fore, back and both selection colours are all set to the
        ' band colour, so no text shows and selecting the row does not hide the colour. Serialize
        ' later reads the colour back from this style.
        If e.ColumnIndex = 3 Then

            Dim cellColour As Color = ColorTranslator.FromHtml(bandValues(e.RowIndex).Colour)
            row.Cells(3).Style.BackColor = cellColour
            row.Cells(3).Style.ForeColor = cellColour
            row.Cells(3).Style.SelectionBackColor = cellColour
            row.Cells(3).Style.SelectionForeColor = cellColour
        End If

    End Sub


    Protected Sub reRenderRanges()
        ' All ranges are computed before any is written back, so every range uses the same set of
        ' pH values.
        Dim newRanges = bandValues.Select(Function(bandValue, index) reCalculateRange(bandValue, index)).ToList()

        For x As Integer = 0 To bandValues.Count - 1
            bandValues(x).Range = newRanges(x)
        Next

        phDataGrid.Refresh()
    End Sub

    ''' <summary>
    ''' Picks the neighbours for getRange: index - 1 as the previous band and index + 1 as the next
    ''' one, with 0 standing in for the missing neighbour at either end. Index 0 reads
    ''' bandValues(1), so at least two bands must exist. The string pH values are converted to
    ''' Double as they are passed.
    ''' </summary>
    Private Function reCalculateRange(bandValue As VRTemplateDataItem, index As Integer) As String

        Dim rangeText As String
        If index = 0 Then
            rangeText = getRange(bandValue.PhValue, index, bandValues.Count, 0, bandValues(1).PhValue)
        ElseIf index = bandValues.Count - 1 Then
            rangeText = getRange(bandValue.PhValue, index, bandValues.Count, bandValues(index - 1).PhValue, 0)

        Else
            rangeText = getRange(bandValue.PhValue, index, bandValues.Count, bandValues(index - 1).PhValue, bandValues(index + 1).PhValue)
        End If
        Return rangeText
    End Function


    Private Sub initLimeInputs()

        Dim loggedInUser = CoreSecurity.LoggedInUserContext
        ' Asks for the first page of up to 1000 products, sorted by name.
        Dim pageRequest = New Pageable(0, 1000, New List(Of String) From {"name,asc"})

        Dim getProducts = ExceptionHandling.HandleRequest(Of PageInputProductDTOType)(
            Function() As PageInputProductDTOType
                ' Only products of the "LIME" type for the logged-in user's group are requested.
                Return BlackBoxAPI.inputProductControllerApi.QueryInputProductsByGroupId(loggedInUser.Group.Id, pageRequest, Nothing, "LIME")
            End Function, Nothing, True, True)

        ' If the request fails, the dropdown is left without a data source.
        If getProducts.isSuccessful Then

            LimeInputDropDown.DisplayMember = "Value"
            LimeInputDropDown.ValueMember = "Key"

            Dim block As New List(Of KeyValuePair(Of InputProductDTOType, String))
            If getProducts.getData.Content.Count > 0 Then
                ' The placeholder has a Nothing key, so validateMainForm treats it as no
                ' selection. When the list is empty, the single "No Lime inputs available" entry
                ' has a Nothing key too and fails the same check.
                block.Add(New KeyValuePair(Of InputProductDTOType, String)(Nothing, "Please select a lime input"))

                getProducts.getData.Content.ForEach(Sub(inputProduct) block.Add(New KeyValuePair(Of InputProductDTOType, String)(inputProduct, inputProduct.Name)))
            Else
                block.Add(New KeyValuePair(Of InputProductDTOType, String)(Nothing, "No Lime inputs available"))
            End If

            ' Each item is a KeyValuePair that shows the product name and keeps the product as the
            ' key; Serialize reads the id from SelectedItem.key.
            LimeInputDropDown.DataSource = block
            LimeInputDropDown.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Returns eight bands, each with a fixed colour. Only the first band receives firstPhValue,
    ''' and every other number is zero.
    ''' </summary>
    Private Function getDefaultValues(Optional firstPhValue As Double = 0) As List(Of VRTBandDTO)

        Dim values As List(Of VRTBandDTO) = New List(Of VRTBandDTO) From {
            New VRTBandDTO("#F9DA78", 0, firstPhValue, 0, 0),
            New VRTBandDTO("#B89230", 0, 0, 0, 0),
            New VRTBandDTO("#A96324", 0, 0, 0, 0),
            New VRTBandDTO("#BE3B31", 0, 0, 0, 0),
            New VRTBandDTO("#8C1A11", 0, 0, 0, 0),
            New VRTBandDTO("#5D0E07", 0, 0, 0, 0),
            New VRTBandDTO("#8B7DBE", 0, 0, 0, 0),
            New VRTBandDTO("#321D70", 0, 0, 0, 0)
        }

        Return values


    End Function

    Private Function buildData(rowItem As VRTBandDTO, dataCollection As List(Of VRTBandDTO), index As Integer) As VRTemplateDataItem
        Dim item As VRTemplateDataItem = New VRTemplateDataItem
        ' The pH is stored as two-decimal text, which is what the grid edits and what Serialize
        ' and validateBandsForm parse back.
        item.PhValue = rowItem.PhValue.ToString("F2")

        item.Rate = rowItem.Rate.ToString()
        ' Ranges built here are provisional, because Load calls reRenderRanges on the bound list
        ' straight afterwards. The neighbour order here is not the same as in reCalculateRange.
        If index = 0 Then
            'oh god everything is backwards
            item.Range = getRange(rowItem.PhValue, index, dataCollection.Count, 0, dataCollection(1).PhValue)
        ElseIf index = dataCollection.Count - 1 Then

            item.Range = getRange(rowItem.PhValue, index, dataCollection.Count, dataCollection(dataCollection.Count - 1).PhValue, 0)
        Else

            item.Range = getRange(rowItem.PhValue, index, dataCollection.Count, dataCollection(index + 1).PhValue, dataCollection(index - 1).PhValue)

        End If

        item.Colour = rowItem.Colour

        Return item

    End Function

    ''' <summary>
    ''' Each boundary is the midpoint between a band and its neighbour, rounded to two decimals,
    ''' with 0.01 taken off the boundary on the previous-band side so that adjacent bands do not
    ''' share a value. With pH 7.00 and next 6.50, the first band gives "6.75 &lt;". A middle band
    ''' at 6.00 with previous 6.50 and next 5.50 gives "5.75 - 6.24". A last band at 5.50 with
    ''' previous 6.00 gives "&lt; 5.74".
    ''' </summary>
    Private Function getRange(bandPh As Double, index As Integer, collectionLength As Integer, Optional prevPhValue As Double = 0, Optional nextPhValue As Double = 0) As String

        If index = 0 Then
            Dim higherBound = Math.Round((bandPh + nextPhValue) / 2, 2)
            Return higherBound.ToString() + " <"

        ElseIf index = collectionLength - 1 Then

            Dim lowerBound = (Math.Round((bandPh + prevPhValue) / 2, 2)) - 0.01
            Return "< " + lowerBound.ToString()
        Else
            ' subtract 0.01 so there is no overlap, and the bands are more precise
            Dim higherBound = Math.Round((bandPh + nextPhValue) / 2, 2)
            Dim lowerBound = (Math.Round((bandPh + prevPhValue) / 2, 2)) - 0.01
            Return higherBound.ToString() + " - " + lowerBound.ToString()
        End If


    End Function

    Public Function getDirtyStatus() As Boolean Implements IsForm.getDirtyStatus
        Return formValidatorBand.isDirty OrElse formValidatorMain.isDirty
    End Function

    Public Function Serialize() As Object Implements IsForm.Serialize

        Dim rows As List(Of DataGridViewRow) = New List(Of DataGridViewRow)

        For Each row As DataGridViewRow In phDataGrid.Rows

            rows.Add(row)
        Next

        ' The colour comes from the cell style that CellFormatting painted, not from bandValues,
        ' and pH and rate are parsed from the cell values.
        Dim newVrtBandDtos = rows.Select(Function(row)
                                             Dim cellColour As Color = row.Cells(3).Style.BackColor
                                             Dim hexColour As String = String.Format("#{0:X2}{1:X2}{2:X2}", cellColour.R, cellColour.G, cellColour.B)
                                             Return New NewVRTBandDTO(hexColour, Double.Parse(row.Cells(0).Value), Integer.Parse(row.Cells(1).Value))
                                         End Function).ToList()
        ' SelectedItem.key is the InputProductDTOType stored by initLimeInputs, so this throws on
        ' the placeholder entry; Save only calls Serialize after validation has rejected that
        ' entry.
        Return New NewVRTemplateDTO(LimeInputDropDown.SelectedItem.key.id, MaxLimeRateNumeric.Value, TemplateNameInput.Text, TargetPHNumeric.Value, newVrtBandDtos)
    End Function

    Public Function Save() As Boolean Implements IsForm.Save
        ' Marking both validators dirty also switches on live revalidation in the change handlers
        ' after the first save attempt.
        formValidatorMain.isDirty = True
        formValidatorBand.isDirty = True
        validateMainForm()
        validateBandsForm()

        If formValidatorMain.isValid = False Or formValidatorBand.isValid = False Then
            Return False
        End If

        Dim getVRT = ExceptionHandling.HandleRequest(Of VRTemplateDTO)(
            Function() As VRTemplateDTO

                ' Serialize is evaluated inside the request lambda, so any exception it raises
                ' goes through HandleRequest.
                Return BlackBoxAPI.vrtControllerApi.AddVRTemplate(CoreSecurity.LoggedInUserContext.Company.Id, CoreSecurity.LoggedInUserContext.Group.Id, Serialize)
            End Function)

        If getVRT.isSuccessful Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub DataGridView1_RowCountChanged(ByVal sender As Object, ByVal e As EventArgs) Handles phDataGrid.RowsAdded, phDataGrid.RowsRemoved
        ' Sizes the grid to fit every row, the header and the border. The border is taken as the
        ' difference between the outer width and the client width.
        Dim totalHeight As Integer = phDataGrid.Rows.GetRowsHeight(DataGridViewElementStates.None)
        Dim totalHeaderHeight As Integer = phDataGrid.ColumnHeadersHeight
        Dim totalBorderHeight As Integer = phDataGrid.Width - phDataGrid.ClientSize.Width
        Dim totalGridHeight As Integer = totalHeaderHeight + totalHeight + totalBorderHeight
        phDataGrid.Height = totalGridHeight
    End Sub

    Private Sub phDataGrid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles phDataGrid.CellClick


        ' Header clicks (row -1) are ignored, and so is any click before load has finished.
        If formLoaded = False Or e.RowIndex = -1 Then
            Return
        End If

        If (e.ColumnIndex = 0 Or e.ColumnIndex = 1) And Not (e.RowIndex = -1) Then
            Dim cell As DataGridViewCell =
                Me.phDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex)
            ' Makes the pH and rate columns enter edit mode on a single click.
            phDataGrid.CurrentCell = cell
            phDataGrid.BeginEdit(True)

        ElseIf e.ColumnIndex = 2 Then
            ' nothing to do yet

        ElseIf e.ColumnIndex = 3 Then
            changeColour(e.RowIndex)

        End If
    End Sub

    Private Sub changeColour(rowIndex As Integer)
        ' Cancelling the dialog leaves the colour unchanged.
        Using colourPicker As New ColorDialog

            If colourPicker.ShowDialog() = DialogResult.OK Then
                ' The new hex colour is stored on the band item, and the swatch shows it the next
                ' time CellFormatting runs for that cell.
                bandValues(rowIndex).Colour = String.Format("#{0:X2}{1:X2}{2:X2}", colourPicker.Color.R, colourPicker.Color.G, colourPicker.Color.B)
            End If
        End Using
    End Sub

    Private Sub ShowRangeCheckBox_CheckedChanged(sender As CheckBox, e As EventArgs) Handles ShowRangeCheckBox.CheckedChanged

        'it seems that you can update its visibility but not the value in the cell
        phDataGrid.Columns("Range").Visible = sender.Checked
        ' With no current cell, the first cell is chosen, which needs at least one row. Otherwise
        ' the current cell is assigned back to itself before editing starts again.
        If phDataGrid.CurrentCell Is Nothing Then
            phDataGrid.CurrentCell = phDataGrid.Rows(0).Cells(0)
        Else
            phDataGrid.CurrentCell = phDataGrid.CurrentCell
        End If
        phDataGrid.BeginEdit(0)


    End Sub

    Private Sub TargetPHNumeric_ValueChanged(sender As NumericUpDown, e As EventArgs) Handles TargetPHNumeric.ValueChanged
        If formLoaded = False Then
            Return
        End If


        Dim formattedValue As String = sender.Value

        Dim doubleValue As Double = 0

        If Double.TryParse(formattedValue, doubleValue) Then

            ' Copies the target pH into the first band as two-decimal text, then puts that band's
            ' pH cell into edit mode.
            bandValues(0).PhValue = sender.Value.ToString("F2")

            phDataGrid.CurrentCell = phDataGrid.Rows(0).Cells(0)
            phDataGrid.BeginEdit(0)


        End If


        ' Only revalidates after Save has made the main validator dirty, so errors do not show
        ' while the form is first being filled in.
        If formValidatorMain.isDirty Then
            validateMainForm()
        End If
    End Sub

    Private Sub DataGridView1_CellValidating(sender As Object, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles phDataGrid.CellValidating
        ' Setting e.Cancel keeps focus in the cell until the text is valid. pH must be a number
        ' from 0 to 14, so "15" or "abc" are rejected, and a rate must be a whole number of 0 or
        ' more.
        If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Then

            If e.ColumnIndex = 0 Then
                If String.IsNullOrEmpty(e.FormattedValue?.ToString()) Then
                    e.Cancel = True
                    MessageBox.Show("Value must not be blank",
                                  "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return

                End If
                Dim parsedValue As String = e.FormattedValue
                Dim doubleValue As Double = 0

                If Not Double.TryParse(parsedValue, doubleValue) Then
                    e.Cancel = True
                    MessageBox.Show("Value must be a valid number",
                                  "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return

                End If

                Dim value As Double = Double.Parse(e.FormattedValue)
                If (value < 0 Or value > 14) Then
                    e.Cancel = True
                    MessageBox.Show("Value must be a valid pH value",
                    "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            ElseIf e.ColumnIndex = 1 Then

                If String.IsNullOrEmpty(e.FormattedValue?.ToString()) Then
                    e.Cancel = True
                    MessageBox.Show("Value must not be blank",
                                   "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                Dim parsedValue As String = e.FormattedValue
                Dim integerValue As Integer = 0

                If Not Integer.TryParse(parsedValue, integerValue) Then

                    e.Cancel = True
                    MessageBox.Show("Value must be a valid whole number",
                                   "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                Dim value As Integer = Integer.Parse(e.FormattedValue)
                If (value < 0) Then
                    e.Cancel = True
                    MessageBox.Show("Value must be a valid positive number",
                                   "Invalid Input", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If
            End If
        End If
    End Sub

    Private Sub DataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles phDataGrid.EditingControlShowing
        If Me.phDataGrid.CurrentCell.ColumnIndex = 0 Then
            Dim txt As TextBox = TryCast(e.Control, TextBox)
            'Ensures the code does not get added to the event handler more than one time.

            If txt IsNot Nothing Then

                ' The grid reuses its editing TextBox, so the handler is removed before it is
                ' added to keep it attached only once.
                RemoveHandler txt.TextChanged, AddressOf DataGridViewTextBox_TextChanged
                AddHandler txt.TextChanged, AddressOf DataGridViewTextBox_TextChanged
            End If
        End If
    End Sub

    Private Sub DataGridViewTextBox_TextChanged(sender As Object, e As EventArgs)
        Dim cell As DataGridViewCell = phDataGrid.CurrentCell

        If formLoaded = False Then
            Return
        End If

        ' Text that does not parse, such as an empty box while typing, is ignored, and the band
        ' keeps the last parsable value. Parsable text is stored as typed and ranges are
        ' recomputed on each keystroke.
        Dim formattedValue = sender.Text
        If cell.ColumnIndex = 0 Then

            Dim doubleValue As Double = 0
            If Not Double.TryParse(formattedValue, doubleValue) Then
                Return
            End If
            bandValues(cell.RowIndex).PhValue = formattedValue
            reRenderRanges()
        End If

        If formValidatorBand.isDirty Then
            validateBandsForm()
        End If
    End Sub
    Private Sub DataGridViewTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Lets through control keys, digits and "." and swallows any other character.
        If Char.IsControl(e.KeyChar) = False And
            Char.IsDigit(e.KeyChar) = False And
            e.KeyChar <> "."c Then

            e.Handled = True
        End If
    End Sub

    Private Sub UpdateButton_Click(sender As Object, e As EventArgs) Handles UpdateButton.Click

        Dim rowCount As Integer = phDataGrid.Rows.Count
        ' Positive means bands must be appended, negative means bands must be removed from the
        ' end.
        Dim difference = NumberOfBands.Value - rowCount

        If difference > 0 Then

            For x As Integer = 1 To difference

                ' New bands are black with pH and rate zero. A zero pH fails validateBandsForm
                ' unless the band is the last one.
                Dim newItem As New VRTemplateDataItem
                newItem.PhValue = (0).ToString("F2")
                newItem.Rate = 0
                newItem.Colour = "#000000"
                bandValues.Add(newItem)
            Next
        ElseIf difference < 0 Then

            ' Runs -difference times. Going from 8 rows to 5 gives difference -3, so x takes the
            ' values -2, -1 and 0, and three bands are removed.
            For x As Integer = difference + 1 To 0
                bandValues.Remove(bandValues.Last())

            Next

        End If

        reRenderRanges()

        If formValidatorBand.isDirty Then
            validateBandsForm()

        End If

    End Sub

    Private Sub validateMainForm() Implements IsForm.Validate
        formValidatorMain.clearValidationErrors()

        If FormValidation.isInputEmpty(TemplateNameInput.Text) Then
            formValidatorMain.addValidationError("Please enter a template name", TemplateNameGroupBox, 12.0F)
        End If

        ' Catches both an empty selection and the placeholder or "none available" entry, whose key
        ' is Nothing.
        If LimeInputDropDown.SelectedItem Is Nothing OrElse LimeInputDropDown.SelectedItem.key Is Nothing Then
            formValidatorMain.addValidationError("Please select a lime input", LimeInputGroupBox, 12.0F)
        End If

        If TargetPHNumeric.Value = 0 Then
            formValidatorMain.addValidationError("Please enter a target ph value", TargetPHGroupBox, 12.0F)
        End If

    End Sub
    Private Sub validateBandsForm()
        formValidatorBand.clearValidationErrors()

        If MaxLimeRateNumeric.Value = 0 Then
            formValidatorBand.addValidationError("Please enter a max lime rate value", MaxLimeGroupBox, 12.0F)
        End If

        Dim rows As List(Of DataGridViewRow) = New List(Of DataGridViewRow)

        For Each row As DataGridViewRow In phDataGrid.Rows

            rows.Add(row)
        Next

        ' An empty cell counts as zero, so it is reported by the zero checks below and not by a
        ' parse error.
        Dim phList As List(Of Double) = rows.Select(Function(row) If(row.Cells(0).Value Is Nothing, 0, Double.Parse(row.Cells(0).Value))).ToList()
        Dim rateList As List(Of Integer) = rows.Select(Function(row) If(row.Cells(1).Value Is Nothing, 0, Integer.Parse(row.Cells(1).Value))).ToList()

        Dim hasBlankPhRecord As Boolean = isHasBlankPhRecord(phList)

        Dim hasBlankRateRecord As Boolean = isHasBlankRateRecord(rateList)

        ' Nothing means the order is correct. Comparing Nothing with 0 yields Nothing, which the
        ' If treats as False, so only a returned index raises the order error.
        Dim hasBadValue = FindBadValueIndexDescendingOrder(phList)

        ' sometimes the validation occurs before the default value populated in an added row. Thus, kicking back a validation error.
        If hasBlankPhRecord Or hasBlankRateRecord Then
            formValidatorBand.addValidationError("Values Cannot be zero", phDataGrid, 12.0F)
            Return

        ElseIf hasBadValue <> 0 Then
            formValidatorBand.addValidationError("Values must be in decending order", phDataGrid, 12.0F)
            Return

        End If


        If HasDuplicates(phList) Then
            formValidatorBand.addValidationError("There cannot be duplicate values", phDataGrid, 12.0F)
            Return

        End If

    End Sub

    ''' <summary>
    ''' A zero pH is allowed only in the last band, e.g. [7, 6, 0] passes and [7, 0, 5] fails.
    ''' </summary>
    Private Function isHasBlankPhRecord(doublesList As List(Of Double)) As Boolean
        For x As Integer = 0 To doublesList.Count - 1
            If doublesList(x) = 0 AndAlso x <> doublesList.Count - 1 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' A zero rate is allowed only in the first band.
    ''' </summary>
    Private Function isHasBlankRateRecord(intList As List(Of Integer)) As Boolean
        For x As Integer = 0 To intList.Count - 1
            If intList(x) = 0 AndAlso x <> 0 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns the index of the first value that is greater than the one before it, e.g. [7.0, 6.5,
    ''' 6.8] returns 2. Equal neighbours pass here and are caught by HasDuplicates.
    ''' </summary>
    Private Function FindBadValueIndexDescendingOrder(doublesList As List(Of Double)) As Nullable(Of Integer)
        For x As Integer = 0 To doublesList.Count - 2
            If (doublesList(x) < doublesList(x + 1)) Then
                ' This value is in the wrong order
                Return x + 1
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Compares parsed doubles, so "6.5" and "6.50" count as duplicates.
    ''' </summary>
    Private Function HasDuplicates(doublesList As List(Of Double)) As Boolean
        Dim seenValues As New HashSet(Of Double)()

        ' Iterate through the list and add each item to the hash set
        For Each num As Double In doublesList
            If Not seenValues.Add(num) Then
                ' If HashSet.Add returns False, the item is a duplicate
                Return True
            End If
        Next

        ' If we didn't return True in the loop, there are no duplicates
        Return False
    End Function
    Private Sub MaxLimeRateNumeric_ValueChanged(sender As Object, e As EventArgs) Handles MaxLimeRateNumeric.ValueChanged
        ' Live revalidation of the bands starts only after load and after Save has made the band
        ' validator dirty.
        If formLoaded AndAlso formValidatorBand.isDirty Then
            validateBandsForm()
        End If
    End Sub


    Private Sub phGridValueChanged(sender As Object, e As EventArgs) Handles phDataGrid.CellValueChanged
        If formLoaded AndAlso formValidatorBand.isDirty Then
            validateBandsForm()

        End If
    End Sub

    Private Sub LimeInputDropDown_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LimeInputDropDown.SelectedIndexChanged
        ' Revalidates the main fields live once they are dirty, so choosing a real lime input
        ' clears its error straight away.
        If formValidatorMain.isDirty Then
            validateMainForm()
        End If
    End Sub

    Private Sub TemplateNameInput_TextChanged(sender As Object, e As EventArgs) Handles TemplateNameInput.TextChanged
        If formValidatorMain.isDirty Then
            validateMainForm()
        End If
    End Sub

End Class
