''' <summary>
''' Shows every device in CustomerData in a multi-select list. OK copies each selected device's
''' Value into the public SelectedDeviceGuids for the caller to read after closing. Cancel adds
''' nothing, leaving the list empty.
''' </summary>
Public Class frmSelectDevices

    Public SelectedDeviceGuids As New List(Of String)
    Public dialog As New ModalHelper(Me) With {.anchorScope = My.Forms.frmMain.MainLayout1.mainView}

    Private Sub frmSelectDevices_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Cleared on each load so guids from an earlier showing are not returned again.
        SelectedDeviceGuids.Clear()
        FillDeviceList()

        dialog.UpdateSizeAndPosition()
    End Sub
    Private Sub FillDeviceList()
        Me.lstDevices.DataSource = Nothing
        Me.lstDevices.DisplayMember = "DeviceDisplayName"
        Me.lstDevices.ValueMember = "Value"
        Me.lstDevices.SelectedIndex = -1
        ' MultiSimple makes each click toggle an item, with no Ctrl or Shift needed.
        Me.lstDevices.SelectionMode = SelectionMode.MultiSimple
        Me.lstDevices.Items.Clear()
        For i As Integer = 0 To CustomerData.Devices.Count - 1 Step 1
            lstDevices.Items.Add(CustomerData.Devices(i))
        Next
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        'check items selected
        For i As Integer = 0 To lstDevices.Items.Count - 1 Step 1
            If lstDevices.GetSelected(i) Then
                Dim guid As String = CType(lstDevices.Items(i), Device).Value
                SelectedDeviceGuids.Add(guid)
            End If
        Next
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
