''' <summary>
''' What the command line asks the program to open: a farm or a field.
''' </summary>
Public Enum CommandLineMode
    Farm
    Field
End Enum
