''' <summary>
''' Test form for DoubleSlider. UpdateSlider copies four text boxes into the slider on load and on
''' Button1 click, and the slider's change events write the selected values back into their boxes.
''' </summary>
Public Class TestSlider

    Private Sub TestSlider_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UpdateSlider()
    End Sub

    Private Sub UpdateSlider()
        ' Val parses only the leading numeric part, so text with no number gives 0. The range is
        ' set before the selection.
        DoubleSlider1.Minimum = Val(txtSliderMin.Text)
        DoubleSlider1.Maximum = Val(txtSliderMax.Text)
        ' This set raises MinimumValueChanged, which rewrites txtSelectedMin with the parsed
        ' value.
        DoubleSlider1.SelectedMinimum = Val(txtSelectedMin.Text)
        DoubleSlider1.SelectedMaximum = Val(txtSelectedMax.Text)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        UpdateSlider()
    End Sub

    Private Sub DoubleSlider1_MaximumValueChanged(sender As Object, e As EventArgs) Handles DoubleSlider1.MaximumValueChanged
        txtSelectedMax.Text = DoubleSlider1.SelectedMaximum.ToString
    End Sub

    Private Sub DoubleSlider1_MinimumValueChanged(sender As Object, e As EventArgs) Handles DoubleSlider1.MinimumValueChanged
        txtSelectedMin.Text = DoubleSlider1.SelectedMinimum.ToString
    End Sub

End Class
