' Copies one crop record from the recording service into a CropWithVariety member by member; the
' only conversion is parsing the crop's GUID text into a Guid.
Imports Boxed.Mapping

Public Class CropMapper
    Implements IMapper(Of RecordingWS.Crop_RecordDef, CropWithVariety)

    Public Sub Map(ByVal source As RecordingWS.Crop_RecordDef, ByVal destination As Solrino.CropWithVariety) Implements IMapper(Of RecordingWS.Crop_RecordDef, CropWithVariety).Map
        destination.id = source.pkCropId
        ' Guid.Parse throws on null or malformed text, so a bad CropGuid stops the mapping and
        ' leaves the destination partly filled.
        destination.guid = Guid.Parse(source.CropGuid)
        destination.cropName = source.CropName
        destination.variety = source.Variety
        destination.colour = source.Colour
        destination.cropPricePerKg = source.CropPricePerKg
        destination.seedPricePerKg = source.SeedPricePerKg
    End Sub
End Class
