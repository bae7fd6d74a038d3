Namespace Configurations
    ''' <summary>
    ''' The configuration this build was made in, from the compiler constants: a Debug build is
    ''' Debug; DEBUGALPHA and INTERNALTEST select those configurations; any other build is Release.
    ''' </summary>
    Public Class ActiveConfiguration
#If DEBUGALPHA Then
        Public Const CurrentConfiguration As CoreConfigurations = CoreConfigurations.DebugAlpha
#ElseIf INTERNALTEST Then
        Public Const CurrentConfiguration As CoreConfigurations = CoreConfigurations.InternalTest
#ElseIf DEBUG Then
        Public Const CurrentConfiguration As CoreConfigurations = CoreConfigurations.Debug
#Else
        Public Const CurrentConfiguration As CoreConfigurations = CoreConfigurations.Release
#End If
    End Class
End Namespace
