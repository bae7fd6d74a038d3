''' <summary>
''' A dialog for choosing which conductivity maps to produce from four check boxes. One shared
''' routine restyles the confirm button on load and after every check-box change: disabled style
''' while none is ticked, enabled style otherwise. Confirming closes the dialog with an OK result.
''' </summary>
Public Class ConductivityMapSelectionForm

    Private Sub ConfirmButton_Click(sender As Object, e As EventArgs) Handles ConfirmButton.Click
        ' Setting DialogResult lets a ShowDialog caller see OK, and the check-box states can still
        ' be read from the closed form.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub


    Private Sub ConductivityMapSelectionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UpdateConfirmButton()
    End Sub

    Private Sub UpdateConfirmButton()
        ' The disabled style applies only when all four boxes are unchecked; ticking just Altitude
        ' is enough for the enabled style.
        If ShallowCheckBox.Checked = False AndAlso Shallow3CheckBox.Checked = False AndAlso DeepCheckBox.Checked = False AndAlso AltitudeCheckBox.Checked = False Then
            ButtonHelper.UpdateBlueDisabledButtonStyle(ConfirmButton)
        Else
            ButtonHelper.UpdateBlueEnabledButtonStyle(ConfirmButton)
        End If
    End Sub

    Private Sub ShallowCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ShallowCheckBox.CheckedChanged
        UpdateConfirmButton()
    End Sub

    Private Sub Shallow3CheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles Shallow3CheckBox.CheckedChanged
        UpdateConfirmButton()
    End Sub

    Private Sub DeepCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles DeepCheckBox.CheckedChanged
        UpdateConfirmButton()
    End Sub

    Private Sub AltitudeCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles AltitudeCheckBox.CheckedChanged
        UpdateConfirmButton()
    End Sub
End Class

''' <summary>
''' Plain data holder: minimum and maximum pairs for the shallow, deep and altitude ranges, a size
''' filter, and one flag per map type.
''' </summary>
Public Class HistogramResults
    Public ShallowMin As Double
    Public ShallowMax As Double
    Public DeepMin As Double
    Public DeepMax As Double
    Public AltitudeMin As Double
    Public AltitudeMax As Double
    Public SizeFilter As Double
    Public ShallowMap As Boolean
    Public Shallow3Map As Boolean
    Public DeepMap As Boolean
    Public AltitudeMap As Boolean
End Class
