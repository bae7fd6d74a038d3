' Maps a cropping field and the crop attached to it into CroppingField, delegating the nested crop
' to its own CropMapper instance and turning the numeric whole-field flag into a Boolean.
Imports Boxed.Mapping

Public Class CroppingFieldMapper
    Implements IMapper(Of RecordingWS.CroppingFieldWithCrop, CroppingField)

    Private ReadOnly cropRecordMapper As IMapper(Of RecordingWS.Crop_RecordDef, CropWithVariety)
    Sub New
        cropRecordMapper = New CropMapper()
    End Sub
    Public Sub Map(ByVal source As RecordingWS.CroppingFieldWithCrop, ByVal destination As Solrino.CroppingField) Implements IMapper(Of RecordingWS.CroppingFieldWithCrop, CroppingField).Map
        destination.id = source.croppingField.pkCroppingFieldId
        destination.guid = Guid.Parse(source.croppingField.CroppingFieldGuid)
        ' The one-argument Map overload builds a new CropWithVariety through CropMapper, so the
        ' crop is a fresh object each call.
        destination.crop = cropRecordMapper.Map(source.crop)
        destination.cropArea = source.croppingField.CropSize
        ' Any nonzero value counts as whole: 1 or -1 give True, and only 0 gives False.
        destination.isWholeField = source.croppingField.WholeField<>0
        destination.plannedDate = source.croppingField.PlannedDate
        destination.actualDate = source.croppingField.ActualDate
        destination.suffix = source.croppingField.Suffix
    End Sub
End Class
