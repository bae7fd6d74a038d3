Public Class ErrorState

    ''' <summary>
    ''' Shows the given message in place of the placeholder text.
    ''' </summary>
    Public Sub New(ByVal errorText As String)

        ' This call is required by the designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

        ErrorLabel.Text = errorText
    End Sub

End Class
