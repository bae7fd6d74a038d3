' Lets the user edit the colour bands of the "pH" entry in the shared ColorRangeList and save them
' to colors.txt. On load the entry is found by name, and BuildGrid lays out the columns and calls
' PopulateGrid. PopulateGrid shows the entry's IndicyValues in reverse order, so grid row r maps
' to list index NumColors - 1 - r. Cell edits and colour picks write straight into ColorRangeList,
' and btnUpdate grows or shrinks the list and then repopulates the grid.
Imports System.Windows.Forms

Public Class frmConfigColorRange
	''' <summary>
	''' Index of the edited entry in ColorRangeList. It is -1 when no entry named "pH" exists, and
	''' then the form closes before the grid is built.
	''' </summary>
	Public SelectedColorRange As Int16
	Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}
	''' <summary>
	''' Edits were already written into ColorRangeList as they were made, so closing here only skips
	''' writing them to colors.txt.
	''' </summary>
	Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub
	Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
		SaveColorRanges("colors.txt")
		Me.Close()
	End Sub
	Private Sub frmConfigColorRange_Load(sender As Object, e As EventArgs) Handles Me.Load
		SelectedColorRange = FindColorRangeByName("pH")
		If SelectedColorRange = -1 Then
			MsgBox("ph column Not found")
			Me.Close()
			Exit Sub
		End If
		BuildGrid()
		dialog.UpdateSizeAndPosition()
	End Sub
	''' <summary>
	''' The columns are Colour, Lower, an unnamed separator, Upper and Text. Colour is read-only
	''' because a colour dialog changes it, and the separator only shows a fixed symbol.
	''' </summary>
	Private Sub BuildGrid()
		grdColorScheme.Rows.Clear()
		grdColorScheme.Columns.Clear()
		grdColorScheme.Columns.Add("Color", "Colour")
		grdColorScheme.Columns.Add("Lower", "Lower")
		grdColorScheme.Columns.Add("", "")
		grdColorScheme.Columns.Add("Upper", "Upper")
		grdColorScheme.Columns.Add("Text", "Text")
		PopulateGrid()
		grdColorScheme.ColumnHeadersVisible = True
		grdColorScheme.RowHeadersVisible = False
		grdColorScheme.AllowUserToResizeRows = False
		grdColorScheme.AllowUserToResizeColumns = False
		grdColorScheme.DefaultCellStyle.WrapMode = DataGridViewTriState.False
		grdColorScheme.ScrollBars = ScrollBars.Vertical
		grdColorScheme.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
		grdColorScheme.Columns(0).ReadOnly = True
		grdColorScheme.Columns(2).ReadOnly = True
		ResizeGrid()
	End Sub
	''' <summary>
	''' Splits the grid width 15/25/5/25/25 percent, so a 400-pixel grid gives 60, 100, 20, 100 and
	''' 100. The count check lets this run before BuildGrid has added columns.
	''' </summary>
	Public Sub ResizeGrid()
		If grdColorScheme.Columns.Count > 0 Then
			grdColorScheme.Columns(0).Width = CInt(grdColorScheme.Width * 0.15)
			grdColorScheme.Columns(1).Width = CInt(grdColorScheme.Width * 0.25)
			grdColorScheme.Columns(2).Width = CInt(grdColorScheme.Width * 0.05)
			grdColorScheme.Columns(3).Width = CInt(grdColorScheme.Width * 0.25)
			grdColorScheme.Columns(4).Width = CInt(grdColorScheme.Width * 0.25)
		End If
	End Sub
	Private Sub PopulateGrid()
		grdColorScheme.Rows.Clear()
		grdColorScheme.Rows.Add(ColorRangeList(SelectedColorRange).NumColors - 1)
		txtNumColors.Text = ColorRangeList(SelectedColorRange).NumColors.ToString
		For Row As Integer = 0 To ColorRangeList(SelectedColorRange).NumColors - 1
			grdColorScheme.Item(0, Row).Style.BackColor = ColorRangeList(SelectedColorRange).IndicyValues(ColorRangeList(SelectedColorRange).NumColors - 1 - Row).RangeColor
			' The top row is the highest band. It is shown as "> LowerValue" in the Upper column,
			' with Lower disabled.
			If Row = 0 Then
				grdColorScheme.Item(1, Row).Style.BackColor = Color.Gray
				grdColorScheme.Item(1, Row).ReadOnly = True
				grdColorScheme.Item(3, Row).Value = ColorRangeList(SelectedColorRange).IndicyValues(ColorRangeList(SelectedColorRange).NumColors - 1 - Row).LowerValue
				grdColorScheme.Item(2, Row).Value = ">"
			ElseIf Row = ColorRangeList(SelectedColorRange).NumColors - 1 Then
				' The bottom row, list index 0, is the lowest band. It is shown as "< UpperValue"
				' in the Lower column, with both bounds disabled.
				grdColorScheme.Item(1, Row).Value = ColorRangeList(SelectedColorRange).IndicyValues(ColorRangeList(SelectedColorRange).NumColors - 1 - Row).UpperValue
				grdColorScheme.Item(2, Row).Value = "<"
				grdColorScheme.Item(1, Row).ReadOnly = True
				grdColorScheme.Item(1, Row).Style.BackColor = Color.Gray
				grdColorScheme.Item(3, Row).ReadOnly = True
				grdColorScheme.Item(3, Row).Style.BackColor = Color.Gray
			Else
				' Middle rows edit only their lower bound. Their upper bound is derived in
				' CellEndEdit when the band above changes.
				grdColorScheme.Item(1, Row).Value = ColorRangeList(SelectedColorRange).IndicyValues(ColorRangeList(SelectedColorRange).NumColors - 1 - Row).LowerValue
				grdColorScheme.Item(3, Row).Value = ColorRangeList(SelectedColorRange).IndicyValues(ColorRangeList(SelectedColorRange).NumColors - 1 - Row).UpperValue
				grdColorScheme.Item(3, Row).ReadOnly = True
				grdColorScheme.Item(3, Row).Style.BackColor = Color.Gray
				grdColorScheme.Item(2, Row).Value = "-"
			End If
			grdColorScheme.Rows(Row).Selected = False
		Next
	End Sub
	Private Sub grdColorScheme_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdColorScheme.CellMouseClick
		Dim row As Int16
		Dim col As Int16

		col = e.ColumnIndex
		row = e.RowIndex

		' Only clicks on a data row of the Colour column open the picker, since RowIndex is -1 for
		' the header. The chosen colour goes to both the cell and the list entry at the reversed
		' index.
		If col = 0 And row >= 0 Then
			Dim colordlg = New ColorDialog()
			grdColorScheme.Item(col, row).Selected = False
			If colordlg.ShowDialog() = DialogResult.OK Then
				grdColorScheme.Item(col, row).Style.BackColor = colordlg.Color
				ColorRangeList(SelectedColorRange).IndicyValues(ColorRangeList(SelectedColorRange).NumColors - 1 - row).RangeColor = colordlg.Color
			End If
		End If
	End Sub
	Private Sub grdColorScheme_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grdColorScheme.CellEndEdit
		Dim row As Int16
		Dim col As Int16

		col = e.ColumnIndex
		row = e.RowIndex

		' One unit in the last shown decimal place, e.g. NumDecimals 2 gives 0.01.
		Dim steprange As Double = 10 ^ (-ColorRangeList(SelectedColorRange).NumDecimals)

		' Editing a middle row's lower bound puts the next lower band's upper bound one step below
		' it. With steprange 0.1, typing 7 in row 2 makes row 3's upper bound 6.9.
		If col = 1 And row > 0 And row < ColorRangeList(SelectedColorRange).NumColors - 1 AndAlso IsNumeric(grdColorScheme.Item(col, row).Value) Then
			ColorRangeList(SelectedColorRange).IndicyValues(ColorRangeList(SelectedColorRange).NumColors - 1 - row).LowerValue = Convert.ToDouble(grdColorScheme.Item(col, row).Value)
			ColorRangeList(SelectedColorRange).IndicyValues(ColorRangeList(SelectedColorRange).NumColors - 2 - row).UpperValue = ColorRangeList(SelectedColorRange).IndicyValues(ColorRangeList(SelectedColorRange).NumColors - 1 - row).LowerValue - steprange
			' The bottom row shows its upper bound in column 1 rather than column 3, so the target
			' cell changes when the edited row is second-last.
			If row <> ColorRangeList(SelectedColorRange).NumColors - 2 Then
				grdColorScheme.Item(col + 2, row + 1).Value = ColorRangeList(SelectedColorRange).IndicyValues(ColorRangeList(SelectedColorRange).NumColors - 2 - row).UpperValue
			Else
				grdColorScheme.Item(col, row + 1).Value = ColorRangeList(SelectedColorRange).IndicyValues(ColorRangeList(SelectedColorRange).NumColors - 2 - row).UpperValue
			End If
		End If
		' In the top row the Upper column holds the lower bound. That row's own upper bound
		' becomes ten times the typed value, so 12 gives 120.
		If col = 3 And row = 0 Then
			If IsNumeric(grdColorScheme.Item(col, row).Value) Then
				ColorRangeList(SelectedColorRange).IndicyValues(ColorRangeList(SelectedColorRange).NumColors - 1 - row).LowerValue = Convert.ToDouble(grdColorScheme.Item(col, row).Value)
				ColorRangeList(SelectedColorRange).IndicyValues(ColorRangeList(SelectedColorRange).NumColors - 2 - row).UpperValue = ColorRangeList(SelectedColorRange).IndicyValues(ColorRangeList(SelectedColorRange).NumColors - 1 - row).LowerValue - steprange
				grdColorScheme.Item(col, row + 1).Value = ColorRangeList(SelectedColorRange).IndicyValues(ColorRangeList(SelectedColorRange).NumColors - 2 - row).UpperValue
				ColorRangeList(SelectedColorRange).IndicyValues(ColorRangeList(SelectedColorRange).NumColors - 1 - row).UpperValue = Convert.ToDouble(grdColorScheme.Item(col, row).Value) * 10.0
			End If
		End If
	End Sub
	''' <summary>
	''' Counts outside 5 to 25 are rejected and the box is reset. New black, zero-bound entries are
	''' added at the end of the list, which shows them as the top grid rows, and removals also take
	''' entries from the end.
	''' </summary>
	Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
		Dim In_NColours As Int16
		If Int16.TryParse(txtNumColors.Text, In_NColours) Then
			If In_NColours <> ColorRangeList(SelectedColorRange).NumColors Then
				If In_NColours < 5 Or In_NColours > 25 Then
					MsgBox("The number of colours must be in the range of 5 to 25")
					txtNumColors.Text = ColorRangeList(SelectedColorRange).NumColors.ToString
					Exit Sub
				End If
				If In_NColours > ColorRangeList(SelectedColorRange).NumColors Then
					For X As Integer = 0 To (In_NColours - ColorRangeList(SelectedColorRange).NumColors) - 1
						ColorRangeList(SelectedColorRange).IndicyValues.Add(New IndicyType(Color.Black, 0.0, 0.0, ""))
					Next
				Else
					For X As Integer = 0 To (ColorRangeList(SelectedColorRange).NumColors - In_NColours) - 1
						ColorRangeList(SelectedColorRange).IndicyValues.RemoveAt(ColorRangeList(SelectedColorRange).IndicyValues.Count - 1)
					Next
				End If
				' NumColors is set only after the list has been resized, so PopulateGrid reads a
				' count that matches the list.
				ColorRangeList(SelectedColorRange).NumColors = Convert.ToInt16(txtNumColors.Text)
				PopulateGrid()
			End If
		End If
	End Sub
End Class
