''' <summary>
''' Holds one field's name, map extents, centre point, field and working sizes, reference and
''' optional id, filled either by direct assignment or through the full constructor.
''' </summary>
Public Class BoundaryReportBuilderFieldNames
    Public FieldName As String
    Public MapExtents As MapExtents
    Public FieldSize As Single
    Public WorkingSize As Single
    Public centerXY As NetTopologySuite.Geometries.Point
    Public FieldReference As String
    Public FieldId As Long?

    ''' <summary>
    ''' Leaves every member at its default, so callers must set the fields themselves.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' When sizes and reference are omitted, they default to 0 and an empty string.
    ''' </summary>
    Public Sub New(newFieldName As String, newExtents As MapExtents, newCenterXY As NetTopologySuite.Geometries.Point, Optional newFieldSize As Single = 0, Optional newWorkingSize As Single = 0, Optional newFieldReference As String = "", Optional newFieldId As Long? = Nothing)
        Me.FieldName = newFieldName
        Me.MapExtents = newExtents
        Me.centerXY = newCenterXY
        Me.FieldSize = newFieldSize
        Me.WorkingSize = newWorkingSize
        Me.FieldReference = newFieldReference
        ' Without an id, FieldId keeps its default of Nothing.
        If newFieldId.HasValue Then
            Me.FieldId = newFieldId
        End If
    End Sub

End Class
