' Defines SoilTexture and copies a service soil-texture record into it, parsing the stored GUID
' text into a Guid.
Imports Boxed.Mapping
Public Class SoilTexture
    Public id As Long
    Public guid As Guid
    Public texture As String
End Class

Public Class SoilTextureMapper
    Implements IMapper(Of RecordingWS.SoilTexture_RecordDef, SoilTexture)

    Public Sub Map(ByVal source As RecordingWS.SoilTexture_RecordDef, ByVal destination As Solrino.SoilTexture) Implements IMapper(Of RecordingWS.SoilTexture_RecordDef, SoilTexture).Map
        destination.id = source.pkSoilTextureId
        ' Guid.Parse throws on null or malformed text, so a bad record stops the mapping partway
        ' through.
        destination.guid = Guid.Parse(source.SoilTextureGuid)
        destination.texture = source.SoilTexture
    End Sub

End Class
