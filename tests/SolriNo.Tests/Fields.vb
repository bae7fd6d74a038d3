Imports System.IO
Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' What a test opened for a field: its records, the main window and, where made, the field's
''' sample plan and analysis template.
''' </summary>
Public Class FieldContext
    Public Team As TeamDTO
    Public Customer As CustomerDTO
    Public Farm As FarmDTO
    Public Field As FieldDTO
    Public Main As frmMain
    Public Plan As JobDTO
    Public Template As SoilAnalysisTemplateDTO
End Class

''' <summary>
''' Field set-up shared by the tests: distances near 52N, the 100 m square field and test folders.
''' </summary>
Public Module Fields

    ' Metres to degrees near 52N.
    Public ReadOnly DLat As Double = 1 / 111250.0
    Public ReadOnly DLon As Double = 1 / (111320.0 * Math.Cos(52 * Math.PI / 180))

    ''' <summary>A 100 m square with its south-west corner at 52N, 1W.</summary>
    Public Function Square() As List(Of GMap.NET.PointLatLng)
        Return New List(Of GMap.NET.PointLatLng) From {
            New GMap.NET.PointLatLng(52.0, -1.0), New GMap.NET.PointLatLng(52.0, -1.0 + 100 * DLon),
            New GMap.NET.PointLatLng(52.0 + 100 * DLat, -1.0 + 100 * DLon), New GMap.NET.PointLatLng(52.0 + 100 * DLat, -1.0)}
    End Function

    ''' <summary>A new empty folder under the temp folder, its name starting with the prefix.</summary>
    Public Function TempFolder(Optional prefix As String = "test") As String
        Dim folder = Path.Combine(Path.GetTempPath(), prefix & "_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

End Module
