Namespace Configurations
    ''' <summary>
    ''' Settings that differ between builds: the admin web panel, the banner colour, the data folder
    ''' under the user's application data and the Google geocoding key (none is shipped, so it is
    ''' empty and the geocoder finds nothing).
    ''' </summary>
    Public Class BuildConfig
        ''' <summary>
        ''' Joined straight after Environment.SpecialFolder.ApplicationData, so it starts and ends
        ''' with a separator.
        ''' </summary>
        Public Const DataFolder As String = "\calrarix\SolriNo\"

        Public Const GoogleGeoCodeKey As String = ""

        ''' <summary>
        ''' Paths such as "/billing/subscription" are appended, so there is no trailing slash.
        ''' </summary>
        Public Shared ReadOnly Property AdminPanelBasePath As String
            Get
                Select Case ActiveConfiguration.CurrentConfiguration
                    Case CoreConfigurations.Debug
                        Return "http://localhost:8080"
                    Case CoreConfigurations.DebugAlpha, CoreConfigurations.InternalTest
                        Return "https://dev.admin.agri-portal.example"
                    Case Else
                        Return "https://admin.agri-portal.example"
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Release builds show the product blue; the other builds show orange, so a test build is
        ''' told apart at a glance.
        ''' </summary>
        Public Shared ReadOnly Property BannerColour As Color
            Get
                If ActiveConfiguration.CurrentConfiguration = CoreConfigurations.Release Then
                    Return Color.FromArgb(53, 78, 153)
                End If
                Return Color.FromArgb(230, 126, 34)
            End Get
        End Property
    End Class
End Namespace
