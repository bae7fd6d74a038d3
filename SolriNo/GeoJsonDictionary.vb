''' <summary>
''' The properties of a GeoJSON feature or of the export's header (PWXMLToGeoJson).
''' </summary>
Public Class GeoJsonDictionary
    Inherits Dictionary(Of String, Object)
End Class

''' <summary>
''' A record's external reference id and its name, as the GeoJSON header gives customer, farm and field.
''' </summary>
Public Class NameAndIdDictionary
    Inherits GeoJsonDictionary

    Public Sub New(id As String, name As String)
        Add("id", id)
        Add("name", name)
    End Sub
End Class

''' <summary>
''' The legend of a contour map for the GeoJSON header: each band's label and its colour as
''' "#rrggbb", read from the legend file that belongs to the job file.
''' </summary>
Public Class LegendDictionary
    Inherits GeoJsonDictionary

    Public Sub New(pwxmlFilename As String)
        Dim legend As New SnapshotLegend(pwxmlFilename)
        For i As Integer = 0 To legend.GetNumColours() - 1
            Me(legend.text(i)) = LCase$(ColourHelper.ColorToHexString(legend.colors(i)))
        Next
    End Sub
End Class
