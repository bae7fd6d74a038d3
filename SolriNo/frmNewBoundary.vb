''' <summary>
''' Toolbar dialog for drawing a new field boundary on the main map, anchored at its bottom-right
''' corner. Undo removes the last point while mapping; Finish builds and saves the boundary for the
''' selected customer, farm and field, then redraws and zooms to it. Both Finish and Cancel reset
''' the drawing mode, clear the points and close the dialog.
''' </summary>
Public Class frmNewBoundary

    Public dialog As New DialogHelper(Me) With {
        .anchorScope = MapHelper.MainMap,
        .anchorPoint = AnchorPoint.RIGHT_BOTTOM,
        .padding = New Padding(0, 6, 0, 0)
    }

    Private Sub frmNewBoundary_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub btnNewBoundaryUndoPoint_Click(sender As Object, e As EventArgs) Handles btnNewBoundaryUndoPoint.Click
        ' Undo only acts while mapping, and the map is redrawn after each removal so the preview
        ' matches the remaining points.
        If NewBoundary.CurrentBoundaryMode = NewBoundaryMode.Mapping Then
            NewBoundary.DeleteLastNewBoundaryPoint()
            MapHelper.UpdateNewBoundary()
        End If
    End Sub

    Private Sub btnNewBoundaryFinish_Click(sender As Object, e As EventArgs) Handles btnNewBoundaryFinish.Click
        Dim state = CustomerStore.GetState()
        UtilHelper.ShowPleaseWait("Updating boundary")

        ' Saving, redrawing and zooming happen only if BuildXML returns True; otherwise the points
        ' are still discarded below.
        If NewBoundary.BuildXML(state.selectedCustomer.Guid, state.selectedFarm.Guid, state.selectedField.Guid) Then
            BoundaryHelper.SaveBoundaryFromNewBoundary(state.selectedField.Guid)

            MapHelper.ClearBoundaryOverlays()
            MapHelper.AddFieldBoundaryOverlay(state.selectedField.Guid,
                                              True,
                                              MapHelper.MainMap,
                                              False,
                                              Color.FromArgb(50, 255, 0, 0),
                                              Color.Blue, 1)

            Dim fieldWidth As Double = CustomerData.CurrentMaxX - CustomerData.CurrentMinX
            Dim fieldHeight As Double = CustomerData.CurrentMaxY - CustomerData.CurrentMinY

            ' Zoom only when the extent has both width and height; for example, a single point
            ' gives zero width and is skipped. The rectangle starts at the top latitude
            ' (CurrentMaxY) and the left longitude.
            If Not fieldWidth = 0 And Not fieldHeight = 0 Then
                MapHelper.MainMap.SetZoomToFitRect(New GMap.NET.RectLatLng(CustomerData.CurrentMaxY, CustomerData.CurrentMinX, fieldWidth, fieldHeight))
            End If
        End If

        NewBoundary.CurrentBoundaryMode = NewBoundaryMode.None
        NewBoundary.ClearNewBoundaryPoints()
        MapHelper.UpdateNewBoundary()

        frmMain.MainLayout1.mainView.UpdateJobGrid()
        UtilHelper.HidePleaseWait()
        dialog.Close(True)
    End Sub

    Private Sub btnNewBoundaryCancel_Click(sender As Object, e As EventArgs) Handles btnNewBoundaryCancel.Click
        NewBoundary.CurrentBoundaryMode = NewBoundaryMode.None
        NewBoundary.ClearNewBoundaryPoints()
        MapHelper.UpdateNewBoundary()

        dialog.Close(True)
    End Sub
End Class
