' Builds a FieldInfo from a field record: the reference and its coordinates go into a new
' FieldInfoReference, while soil type and texture are looked up by their ids through SoilStore.
Imports Boxed.Mapping

Public Class FieldInfoMapper
    Implements IMapper(Of RecordingWS.FieldInfo_RecordDef, FieldInfo)

    Public Sub Map(ByVal source As RecordingWS.FieldInfo_RecordDef, ByVal destination As FieldInfo) Implements IMapper(Of RecordingWS.FieldInfo_RecordDef, FieldInfo).Map
            destination.fieldReference = New FieldInfoReference(source.FieldRef, source.FieldLat, source.FieldLng)
            destination.soilType = SoilStore.getSoilTypeById(source.fkSoilTypeId)
            destination.soilTexture = SoilStore.getSoilTextureById(source.fkSoilTextureId)
    End Sub
End Class
