''' <summary>
''' Shows a two-column legend of colour swatches beside text values, anchored to the bottom-right of
''' the main map. The caller fills legendColours and legendTextValues before the form loads; loading
''' rebuilds the grid from them, then sizes the dialog from the grid's column widths and row height.
''' </summary>
Public Class frmLegend
    Public legendColours As List(Of Color)
    Public legendTextValues As List(Of String)

    Public dialog As New DialogHelper(Me) With {
        .anchorScope = frmMain.MainLayout1.mainView.MainMapDisplay.Map,
        .anchorPoint = AnchorPoint.RIGHT_BOTTOM,
        .padding = New Padding(0, 6, 0, 0)
    }

    Private Sub frmLegend_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PopulateGrid()

        ' Rows(0) exists only when there is at least one colour; with none, the dialog keeps its
        ' existing content size. Example: three rows of 22 pixels give 150 by 66.
        If legendColours.Count > 0 Then
            dialog.contentSize =
                New Size(grdLegend.Columns(0).Width + grdLegend.Columns(1).Width,
                         grdLegend.Rows(0).Height * legendColours.Count)
        End If

        dialog.UpdateSizeAndPosition()

        'deselect the selected cell
        grdLegend.CurrentCell = Nothing
    End Sub

    Private Sub SetupGrid()
        grdLegend.Columns.Clear()
        grdLegend.Columns.Add("Colour", "")
        grdLegend.Columns.Add("Value", "")
        grdLegend.Columns(0).Width = 50
        grdLegend.Columns(1).Width = 100
        grdLegend.Font = New Font("Arial", 9, FontStyle.Regular)

        grdLegend.ColumnHeadersVisible = False
        grdLegend.RowHeadersVisible = False
        grdLegend.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        grdLegend.ScrollBars = ScrollBars.None
    End Sub

    Private Sub PopulateGrid()
        SetupGrid()
        grdLegend.Rows.Clear()

        ' Each colour is paired with the text at the same index, so legendTextValues needs at
        ' least as many entries as legendColours.
        For rowIndex = 0 To legendColours.Count - 1
            grdLegend.Rows.Add("", legendTextValues(rowIndex))
            grdLegend(0, rowIndex).Style.BackColor = legendColours(rowIndex)
        Next
    End Sub
End Class
