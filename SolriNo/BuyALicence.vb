Public Class BuyALicence

    ''' <summary>
    ''' The message replaces the designer's title text; the contact labels stay unchanged.
    ''' </summary>
    Public Sub New(ByVal message As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        LicenceBlurbTitleLabel.Text = message
    End Sub
End Class
