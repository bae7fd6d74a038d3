''' <summary>
''' Adds an implement to BlackBox and reloads CustomerData.ImplementList, which the scout device
''' settings list after this dialog closes. A Switch of 0 marks an implement worked by the master
''' switch, as frmSettingsScoutDevice reads it.
''' </summary>
Public Class frmAddImplement
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmAddImplement_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtImplementName.Text = ""
        txtWidth.Text = ""
        chkMasterSwitch.Checked = False
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim name As String = txtImplementName.Text.Trim()
        Dim width As Single
        If name = "" Then
            MsgBox("Please enter the implement name", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        If Not Single.TryParse(txtWidth.Text.Trim(), width) OrElse width <= 0 Then
            MsgBox("Please enter the implement width in metres", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        Dim switchValue As Int16 = If(chkMasterSwitch.Checked, CShort(0), CShort(1))
        BBCoreWSHelper.AddImplement(name, width, switchValue)
        BBCoreWSHelper.UpdateListOfImplements()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
