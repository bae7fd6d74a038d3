' Defines SoilType and copies a service soil-type record into it, parsing the stored GUID text
' into a Guid.
Imports Boxed.Mapping
Public Class SoilType
    Public id As Long
    Public guid As Guid
    Public type As String
End Class

Public Class SoilTypeMapper
    Implements IMapper(Of RecordingWS.SoilType_RecordDef, SoilType)

    Public Sub Map(ByVal source As RecordingWS.SoilType_RecordDef, ByVal destination As Solrino.SoilType) Implements IMapper(Of RecordingWS.SoilType_RecordDef, SoilType).Map
        destination.id = source.pkSoilTypeId
        ' Guid.Parse throws on null or malformed text, leaving the id already set.
        destination.guid = Guid.Parse(source.SoilTypeGUID)
        destination.type = source.SoilType
    End Sub
End Class
