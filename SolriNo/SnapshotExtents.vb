Imports System.Globalization
Imports System.IO

''' <summary>
''' The GPS extents a snapshot image covers, kept in a ".ext" file beside the job file so the
''' image can be placed on a map: one line "MinX,MinY,MaxX,MaxY" (longitude, latitude) in the
''' invariant culture.
''' </summary>
Public Class SnapshotExtents
    Public MinX As Double
    Public MinY As Double
    Public MaxX As Double
    Public MaxY As Double

    Public Function ExtentsFileNameFromFilename(ByVal filename As String) As String
        Return Path.ChangeExtension(filename, ".ext")
    End Function

    Public Sub WriteExtentsFile(ByVal filename As String)
        Dim inv As CultureInfo = CultureInfo.InvariantCulture
        File.WriteAllText(ExtentsFileNameFromFilename(filename),
                          String.Join(",", MinX.ToString("R", inv), MinY.ToString("R", inv), MaxX.ToString("R", inv), MaxY.ToString("R", inv)))
    End Sub
End Class
