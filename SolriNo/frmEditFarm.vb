' Renames the selected farm. On load, the text box is filled from the store's selected farm, and
' key presses pass through a validation helper. The edit button checks the name and sends it to
' the web service. On success, it also renames the in-memory farm and deletes that farm's local
' storage. After the form closes, the caller reads DialogResult and NewFarmName. They are OK with
' the new name on success, and Abort or Cancel with NewFarmName emptied.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Net.Mail
Public Class frmEditFarm
    Inherits System.Windows.Forms.Form

    Public NewFarmName As String
    Public dialog As New ModalHelper(Me) With {
    .anchorScope = frmMain.MainLayout1.mainView
}

    Private Sub frmEditFarm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim customerState As CustomerState = CustomerStore.GetState()

        If customerState.selectedCustomer IsNot Nothing AndAlso customerState.selectedFarm IsNot Nothing Then
            txtFarmName.Text = customerState.selectedFarm.Name
        End If

        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        Dim customerState As CustomerState = CustomerStore.GetState()
        If txtFarmName.Text = "" Then
            MsgBox("Please enter a farm name")
            Return
        End If
        ' Len counts characters, so a 51-character name is rejected before the service is called.
        If Len(txtFarmName.Text) > 50 Then
            MsgBox("The farm name is too long")
            Return
        End If

        NewFarmName = txtFarmName.Text

        Dim isOK As Boolean = BBCoreWSHelper.EditFarm(customerState.selectedFarm.Guid, txtFarmName.Text)
        If isOK Then
            If customerState.selectedCustomer IsNot Nothing AndAlso customerState.selectedFarm IsNot Nothing Then
                customerState.selectedFarm.Name = NewFarmName
            End If
            ' This runs only after the service accepts the rename; the failure branch leaves local
            ' storage in place.
            Call FileHelper.DeleteLocalStorageForThisFarm(customerState.selectedCustomer.Guid, customerState.selectedFarm.Guid)

            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            NewFarmName = ""
            Me.DialogResult = DialogResult.Abort
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        NewFarmName = ""
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtFarmName_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFarmName.KeyPress
        ' Backspace is checked first, so the validation helper never blocks it.
        If Not e.KeyChar = vbBack Then
            If ValidationHelper.ValidateKeyPressForPWXML(e.KeyChar) = False Then
                e.Handled = True
            End If
        End If
    End Sub
End Class
