Imports Alriria.BlackBoxAPI.Client.Model

Public Class frmEditBoundary
    Inherits System.Windows.Forms.Form
    Public dialog As New DialogHelper(Me) With {
        .anchorScope = MapHelper.MainMap,
        .anchorPoint = AnchorPoint.RIGHT_BOTTOM,
        .padding = New Padding(0, 6, 0, 0)
    }
    ''' <summary>
    ''' This must hold the boundary map being edited before Finished is clicked in Editing mode.
    ''' </summary>
    Public SelectedBoundaryMap As MapDTO

    Private Sub frmEditBoundary_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dialog.UpdateSizeAndPosition()
    End Sub


    Private Sub btnStartEditBoundaryLayer_Click(sender As Object, e As EventArgs) Handles btnStartEditBoundaryLayer.Click
        Dim selectedField As Field = CustomerStore.GetState().selectedField

        If NewBoundary.CurrentBoundaryMode = NewBoundaryMode.Editing Then

            ' The map's local file, named from local storage; the edit writes a new one.
            Dim OriginalBoundaryFilenameNoPath As String = APIFileIO.GetXMLFilenameForMap(SelectedBoundaryMap).Substring(FileHelper.LocalStorage.Length)
            Dim newFileInfo As (
                BoundaryFilenameNoPath As String,
                gmlBoundary As String
            ) = MapHelper.UpdateLocalFieldBoundaryFileFromMarkers(OriginalBoundaryFilenameNoPath)
            ' An empty boundary means nothing is saved, so the map and its files on the server are
            ' left unchanged. Otherwise the new file replaces the map's files (uploads are read from
            ' the temp folder).
            If newFileInfo.gmlBoundary <> "" Then
                Dim customer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
                IO.File.Copy(FileHelper.LocalStorage & newFileInfo.BoundaryFilenameNoPath, FileHelper.TempFolder & newFileInfo.BoundaryFilenameNoPath, True)
                MapHandler.ClearMapFiles(customer, SelectedBoundaryMap)
                MapHandler.UpdateMapAndFiles(customer, SelectedBoundaryMap, New List(Of String) From {newFileInfo.BoundaryFilenameNoPath}, SelectedBoundaryMap.Description)
            End If

            FileHelper.DeleteLocalGuidBoundary(FileHelper.LocalStorage & selectedField.Guid & ".bnd")

            ' The edit overlay is cleared before the saved boundary is redrawn.
            MapHelper.ClearEditBoundaryOverlay()
            MapHelper.AddFieldBoundaryOverlayFromLocalJobFile(newFileInfo.BoundaryFilenameNoPath, MapHelper.MainMap, False)
            frmMain.MainLayout1.mainView.UpdateJobGrid()
            ' Resetting the mode makes a later click close the dialog without saving.
            NewBoundary.CurrentBoundaryMode = NewBoundaryMode.None
        End If
        dialog.Close(True)
    End Sub
End Class
