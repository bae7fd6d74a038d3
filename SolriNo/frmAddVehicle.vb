''' <summary>
''' Adds a vehicle to BlackBox and reloads CustomerData.Vehicles, which the scout device settings
''' list after this dialog closes.
''' </summary>
Public Class frmAddVehicle
    ''' <summary>
    ''' Each load sizes and places this dialog against the main view through UpdateSizeAndPosition.
    ''' </summary>
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmAddVehicle_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtVehicleName.Text = ""
        txtRegistration.Text = ""
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim name As String = txtVehicleName.Text.Trim()
        If name = "" Then
            MsgBox("Please enter the vehicle name", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        ' Only the name is checked for duplicates, without regard to case. The registration is
        ' never compared and may be left empty. The check uses the cached CustomerData.Vehicles.
        If CustomerData.Vehicles.Exists(Function(v) String.Equals(v.Name, name, StringComparison.OrdinalIgnoreCase)) Then
            MsgBox("A vehicle with this name already exists", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        BBCoreWSHelper.AddVehicle(name, txtRegistration.Text.Trim())
        ' The list is reloaded right after the add, so the new vehicle appears in the next
        ' duplicate check and in the settings list.
        BBCoreWSHelper.UpdateListOfVehicles()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
