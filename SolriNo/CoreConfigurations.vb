Namespace Configurations
    ''' <summary>
    ''' The build configurations the program is made in. The values start at 1: 0 stands for no
    ''' configuration (FenviliaExport reads it as "deactivated").
    ''' </summary>
    Public Enum CoreConfigurations
        Debug = 1
        DebugAlpha = 2
        InternalTest = 3
        Release = 4
    End Enum
End Namespace
