''' <summary>
''' Ends a boundary edit. When the boundary mode is Editing, the map markers are written to a new
''' local boundary file, and the selected job gets the new filename. The new GML is sent to the web
''' service, the field's local .bnd file is deleted, the overlay and job grid are redrawn, and
''' editing mode ends. SelectedBoundaryJobIndex must already hold a valid index into
''' CustomerData.Jobs, because it is used directly.
''' </summary>
Public Class frmEditBoundary
    Inherits System.Windows.Forms.Form
    Public dialog As New DialogHelper(Me) With {
        .anchorScope = MapHelper.MainMap,
        .anchorPoint = AnchorPoint.RIGHT_BOTTOM,
        .padding = New Padding(0, 6, 0, 0)
    }
    Public SelectedBoundaryJobIndex As Long = -1

    Private Sub frmEditBoundary_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dialog.UpdateSizeAndPosition()
    End Sub


    Private Sub btnStartEditBoundaryLayer_Click(sender As Object, e As EventArgs) Handles btnStartEditBoundaryLayer.Click
        Dim selectedField As Field = CustomerStore.GetState().selectedField

        If NewBoundary.CurrentBoundaryMode = NewBoundaryMode.Editing Then

            Dim OriginalBoundaryFilenameNoPath As String = CustomerData.Jobs(SelectedBoundaryJobIndex).XMLFilename
            Dim newFileInfo As (
                BoundaryFilenameNoPath As String,
                gmlBoundary As String
            ) = MapHelper.UpdateLocalFieldBoundaryFileFromMarkers(OriginalBoundaryFilenameNoPath)
            ' An empty GML string leaves the job's filename and the server copy unchanged.
            If newFileInfo.gmlBoundary <> "" Then
                CustomerData.Jobs(SelectedBoundaryJobIndex).XMLFilename = newFileInfo.BoundaryFilenameNoPath
                Call BBCoreWSHelper.UpdateBoundaryFile(OriginalBoundaryFilenameNoPath, newFileInfo.BoundaryFilenameNoPath, newFileInfo.gmlBoundary)
            End If

            FileHelper.DeleteLocalGuidBoundary(FileHelper.LocalStorage & selectedField.Guid & ".bnd")

            MapHelper.ClearEditBoundaryOverlay()
            MapHelper.AddFieldBoundaryOverlayFromLocalJobFile(newFileInfo.BoundaryFilenameNoPath, MapHelper.MainMap, False)
            frmMain.MainLayout1.mainView.UpdateJobGrid()
            NewBoundary.CurrentBoundaryMode = NewBoundaryMode.None
        End If
        ' The dialog closes whether or not an edit was in progress.
        dialog.Close(True)
    End Sub
End Class
