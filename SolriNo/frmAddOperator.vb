''' <summary>
''' Adds an operator to BlackBox and reloads CustomerData.Operators, which the scout device
''' settings list after this dialog closes.
''' </summary>
Public Class frmAddOperator
    ''' <summary>
    ''' Each load sizes and places this dialog against the main view through UpdateSizeAndPosition.
    ''' </summary>
    Public dialog As New ModalHelper(Me) With {.anchorScope = frmMain.MainLayout1.mainView}

    Private Sub frmAddOperator_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtOperatorName.Text = ""
        dialog.UpdateSizeAndPosition()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim name As String = txtOperatorName.Text.Trim()
        If name = "" Then
            MsgBox("Please enter the operator name", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        ' Matches names without regard to case, so "abc" blocks "ABC". The check runs against the
        ' cached CustomerData.Operators, so it only knows the operators fetched by the last
        ' UpdateListOfOperators.
        If CustomerData.Operators.Exists(Function(o) String.Equals(o.Name, name, StringComparison.OrdinalIgnoreCase)) Then
            MsgBox("An operator with this name already exists", MsgBoxStyle.OkOnly, "Problem")
            Exit Sub
        End If
        BBCoreWSHelper.AddOperator(name)
        ' The list is reloaded right after the add, so the next duplicate check and the settings
        ' list both see the new operator.
        BBCoreWSHelper.UpdateListOfOperators()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
