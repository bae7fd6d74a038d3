' Copies a recording-service crop season into CropSeason, passing id, name and date range straight
' across and parsing the GUID text, which throws if it is null or malformed.
Imports Boxed.Mapping

Public Class CropSeasonMapper
    Implements IMapper(Of RecordingWS.CropSeason_RecordDef, CropSeason)

    Public Sub Map(ByVal source As RecordingWS.CropSeason_RecordDef, ByVal destination As Solrino.CropSeason) Implements IMapper(Of RecordingWS.CropSeason_RecordDef, CropSeason).Map
        destination.Id = source.pkCropSeasonId
        destination.Guid = Guid.Parse(source.CropSeasonGUID)
        destination.Name = source.Name
        destination.FromDate = source.FromDate
        destination.ToDate = source.ToDate
    End Sub
End Class
