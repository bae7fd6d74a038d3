''' <summary>
''' Shows the program's name, version and copyright from the assembly information.
''' </summary>
Public Class AboutForm

    Private Sub AboutForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim info = My.Application.Info
        Me.Text = "About " & info.Title
        TitleLabel.Text = info.Title
        VersionLabel.Text = "Version " & info.Version.ToString()
        CopyrightLabel.Text = info.Copyright
        DescriptionLabel.Text = info.Description
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
