''' <summary>
''' A card in the configuration lists (soil analysis templates, VR templates): a title over a few
''' lines of content. Clicking anywhere on the card raises CardClicked; a read-only card says so.
''' </summary>
Public Class ConfigCard

    Public Event CardClicked(sender As ConfigCard, e As EventArgs)

    Public Sub New(title As String, content As String, isReadOnly As Boolean)
        InitializeComponent()
        TitleLabel.Text = title
        ContentLabel.Text = content
        ReadOnlyLabel.Visible = isReadOnly
        For Each c As Control In Controls
            AddHandler c.Click, AddressOf Card_Click
        Next
    End Sub

    Private Sub Card_Click(sender As Object, e As EventArgs) Handles Me.Click
        RaiseEvent CardClicked(Me, e)
    End Sub

End Class
