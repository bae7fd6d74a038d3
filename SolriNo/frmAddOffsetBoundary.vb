Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Collects an offset distance and a direction for the boundary map in SelectedBoundaryMap, which
''' the caller must set before OK is clicked. It then passes them to
''' ClipperHelper.BuildOffsetBoundary along with the customer, farm and field GUIDs selected in
''' CustomerStore. On load, the form clears its inputs, defaults to an outside offset and is sized
''' and placed by ModalHelper within the main view.
''' </summary>
Public Class frmAddOffsetBoundary
    Public SelectedBoundaryMap As MapDTO
    Public dialog As ModalHelper = New ModalHelper(Me) With {
        .anchorScope = frmMain.MainLayout1.mainView
    }

    Private Sub frmAddOffsetBoundary_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtDistance.Text = ""
        radOutside.Checked = True
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim sBusGuid As String = CustomerStore.GetState.selectedCustomer.Guid
        Dim sFarmGuid As String = CustomerStore.GetState.selectedFarm.Guid
        Dim sFieldGuid As String = CustomerStore.GetState.selectedField.Guid
        Dim dDistance As Double
        If Not IsNumeric(txtDistance.Text) Or txtDistance.Text = "" Then
            MsgBox("Please enter a valid offset distance in meters")
            Exit Sub
        End If
        dDistance = Convert.ToDouble(txtDistance.Text)
        ' Limits run from 0.1 to 100 meters inclusive, so 0.05 and 100.5 are rejected while 0.1
        ' and 100 are accepted.
        If dDistance > 100 Or dDistance < 0.1 Then
            MsgBox("Please enter a value in the range of 0.1 and 100 meters")
            Exit Sub
        End If
        ' An inside offset is sent as a negative distance, so entering 5 with Inside checked
        ' passes -5.
        If radInside.Checked Then dDistance *= -1

        ' The map's XML path is made relative by cutting off as many leading characters as
        ' LocalStorage has, so this assumes the path begins with LocalStorage.
        ClipperHelper.BuildOffsetBoundary(APIFileIO.GetXMLFilenameForMap(SelectedBoundaryMap).Substring(FileHelper.LocalStorage.Length), dDistance,
                                          sBusGuid, sFarmGuid, sFieldGuid)
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub
End Class
