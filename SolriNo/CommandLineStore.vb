' Reads the process arguments once and keeps the result in shared fields that the rest of the
' program queries afterwards. Parse must run before any getter. It sets the mode flag, records and
' imports a definitions file, then turns a farm or field external id into guids through web
' service lookups. The guid getters choose the farm or field response by the mode set last, so
' when both switches are given the field response is used.
Imports SolriNo.WebSync
Imports SolriNo.RecordingWS

Public Class CommandLineStore
    ''' <summary>
    ''' Stays False until Parse sees at least one argument beyond the program path.
    ''' </summary>
    Private Shared inCommandLineMode As Boolean = False
    Private Shared selectedDefsFilename As String = ""

    Private Shared selectedFieldGuidResponse As FieldGuidResponse
    Private Shared selectedFarmGuidResponse As FarmGuidResponse
    Private Shared selectedCommandLineMode As CommandLineMode

    Public Shared Function IsCommandLineMode() As boolean
        Return inCommandLineMode
    End Function

    Public Shared Function GetCommandLineMode() As CommandLineMode
        Return selectedCommandLineMode
    End Function

    Public Shared Function GetSelectedDefsFile() As String
        Return selectedDefsFilename
    End Function

    Public Shared Function GetCustomerGuid() As String
        ' In farm mode only the farm response is filled in, so the field response is not read.
        If selectedCommandLineMode = CommandLineMode.Farm Then
            Return selectedFarmGuidResponse.data.CustomerGuid
        End If

        Return selectedFieldGuidResponse.data.CustomerGuid
    End Function

    Public Shared Function GetFarmGuid() As String
        If selectedCommandLineMode = CommandLineMode.Farm Then
            Return selectedFarmGuidResponse.data.FarmGuid
        End If

        Return selectedFieldGuidResponse.data.FarmGuid
    End Function

    Public Shared Function GetFieldGuid() As String
        If selectedCommandLineMode = CommandLineMode.Farm Then
            ' A farm selection carries no field, so Nothing is returned instead of a guid.
            Return Nothing
        End If

        Return selectedFieldGuidResponse.data.FieldGuid
    End Function

    Public Shared Sub Parse()
        Dim args() As String = System.Environment.GetCommandLineArgs()
        ' Element 0 is the executable path, so a count of 1 means no arguments were passed.
        If args.Count = 1 Then
            inCommandLineMode = False
            Return
        End If
        inCommandLineMode = True

        Dim selectedField = ""
        Dim selectedFarm = ""

        ' Steps by two so i lands on each switch and i + 1 on its value. For example, "/defsfile
        ' a.xml /selectedfield 7" gives i = 1 and then i = 3. Unrecognised switches are skipped.
        For i As Integer = 1 To args.Count - 1 Step 2
            If args(i) = "/defsfile" Then
                selectedDefsFilename = args(i + 1)
            End If

            If args(i) = "/selectedfield" Then
                selectedField = args(i + 1)
            End If

            If args(i) = "/selectedfarm" Then
                selectedFarm = args(i + 1)
            End If
        Next

        If selectedDefsFilename <> "" Then
            ' we need to import the defs file first then handle this.
            ImportDefsFile()
        End If

        If selectedFarm <> "" Then
            selectedFarmGuidResponse = FarmInfoWS.GetFarmGuidsByExternalId(selectedFarm)
            selectedCommandLineMode = CommandLineMode.Farm
        End If

        If selectedField <> "" Then
            selectedFieldGuidResponse = FieldInfoWS.GetFieldGuidsByExternalId(selectedField)
            ' The field lookup runs after the farm lookup, so when both switches are present the
            ' mode ends as Field.
            selectedCommandLineMode = CommandLineMode.Field
        End If
    End Sub
End Class
