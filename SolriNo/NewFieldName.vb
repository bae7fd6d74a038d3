''' <summary>
''' Asks for the name of a new field (RPA import, "Add New Field"). newFieldName stays empty when
''' the dialog is cancelled.
''' </summary>
Public Class NewFieldName

    Public newFieldName As String = ""

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        If FieldNameTextBox.Text.Trim() = "" Then
            MessageBox.Show("Please enter a field name.", "New Field", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        newFieldName = FieldNameTextBox.Text.Trim()
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
