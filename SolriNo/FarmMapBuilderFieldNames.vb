''' <summary>
''' Groups a field name, size, optional value, map extents and center point in public, mutable
''' fields.
''' </summary>
Public Class FarmMapBuilderFieldNames

    Public Sub New()

    End Sub

    Public Sub New(
                  ByVal newFieldName As String,
                  ByVal newFieldSize As Single,
                  ByVal newMapExtents As MapExtents,
                  ByVal newCenter As NetTopologySuite.Geometries.Point,
                  Optional ByVal newFieldValue As String = "")

        FieldName = newFieldName
        Center = newCenter
        FieldSize = newFieldSize
        MapExtents = newMapExtents
        FieldValue = newFieldValue

    End Sub

    Public FieldName As String
    Public FieldSize As Single
    ''' <summary>
    ''' Stays Nothing when the parameterless constructor is used, but becomes an empty string when
    ''' the second constructor is called without a value.
    ''' </summary>
    Public FieldValue As String = Nothing
    Public MapExtents As SolriNo.MapExtents
    Public Center As NetTopologySuite.Geometries.Point

End Class
