' Converts web-service DTOs into the application's farm, field, pH report and job classes. Each
' mapper implements IMapper with a Map method that fills a destination object passed in by the
' caller. Most mappers copy fields one to one and parse text GUIDs with Guid.Parse.
' FieldForFarmMapMapper passes its nested cropping fields to CroppingFieldForFarmMapMapper.
' JobInfoForFarmMapper first runs JobInfoMapper for the shared job fields, then works out display
' columns from the job type, using "-" wherever a value does not apply.
Imports Boxed.Mapping
Imports SolriNo.RecordingWS
Imports SolriNo.ReportingWS

Public Class FarmInfoMapper
    Implements IMapper(Of ViewFarmDTO, FarmInfo)

    Public Sub Map(source As ViewFarmDTO, destination As FarmInfo) Implements IMapper(Of ViewFarmDTO, FarmInfo).Map
        destination.farmId = source.FarmId
        destination.farmName = source.FarmName
        destination.externalId = source.ExternalId
        destination.addressSameAsCustomer = source.AddressSameAsCustomer
        destination.address1 = source.Address1
        destination.address2 = source.Address2
        destination.city = source.City
        destination.county = source.County
        destination.country = source.Country
        destination.postcode = source.Postcode
    End Sub
End Class

Public Class FarmpHDetailReportMapper
    Implements IMapper(Of FarmpHDetailReportDTO, FarmpHDetailReport)

    Public Sub Map(source As FarmpHDetailReportDTO, destination As FarmpHDetailReport) Implements IMapper(Of FarmpHDetailReportDTO, FarmpHDetailReport).Map
        ' Guid.Parse throws when the text is not a valid GUID. Because this runs first, a
        ' malformed FieldGuid stops the mapping before any other field is copied.
        destination.FieldGuid = Guid.Parse(source.FieldGuid)
        destination.FieldName = source.FieldName
        destination.FieldSize = source.FieldSize
        destination.pHMapFilename = source.pHMapFilename
        destination.MinpH = source.MinpH
        destination.MaxpH = source.MaxpH
        destination.AveragepH = source.AveragepH
        destination.SampleDate = source.SampleDate
        destination.Lime1Filename = source.Lime1Filename
        destination.Lime2Filename = source.Lime2Filename
        destination.TotalLime1 = source.TotalLime1
        destination.TotalLime2 = source.TotalLime2
        destination.LimeProduct = source.LimeProduct


        ' Samples are appended, not replaced. FarmpHDetailReport starts with an empty list, so
        ' mapping twice into the same object would hold every sample twice. Extents is not set
        ' here.
        For Each sample In source.Samples
            Dim newSample As New FarmpHDetailSamples
            newSample.Longitude = sample.Longitude
            newSample.Latitude = sample.Latitude
            newSample.SampleRef = sample.SampleRef
            newSample.pHResult = sample.pHResult
            destination.Samples.Add(newSample)

        Next

    End Sub
End Class

Public Class FieldForFarmMapMapper
    Implements IMapper(Of FieldsForFarmMapDTO, FieldForFarmMap)
    Private ReadOnly CroppingFieldForFarmMapper As IMapper(Of CroppingFieldForFarmMapDTO, CroppingFieldForFarmMap) = New CroppingFieldForFarmMapMapper()
    Public Sub Map(source As FieldsForFarmMapDTO, destination As FieldForFarmMap) Implements IMapper(Of FieldsForFarmMapDTO, FieldForFarmMap).Map
        destination.Name = source.FieldName
        destination.Guid = Guid.Parse(source.FieldGuid)
        ' Each cropping field DTO is mapped into a new CroppingFieldForFarmMap, and the resulting
        ' list replaces any list the destination already held.
        destination.croppingFields = CroppingFieldForFarmMapper.MapList(source.CroppingFields)
    End Sub
End Class

Public Class CroppingFieldForFarmMapMapper
    Implements IMapper(Of CroppingFieldForFarmMapDTO, CroppingFieldForFarmMap)


    Public Sub Map(source As CroppingFieldForFarmMapDTO, destination As CroppingFieldForFarmMap) Implements IMapper(Of CroppingFieldForFarmMapDTO, CroppingFieldForFarmMap).Map
        ' The GUID stays as text because the destination field is a String, so no parse can fail
        ' here.
        destination.Guid = source.CroppingFieldGuid
        destination.boundaryFilename = source.BoundaryFilename
        destination.cropColour = source.CropColour
    End Sub


End Class

Public Class JobInfoForFarmMapper
    Implements IMapper(Of JobByFarmDTO, JobInfoForFarm)


    Private Shared ReadOnly jobRecordMapper As IMapper(Of JobInfoDTO, JobInfo) = New JobInfoMapper()
    Private Shared ReadOnly jobProductMapper As IMapper(Of JobProductDTO, JobProduct) = New JobProductMapper()


    Public Sub Map(source As JobByFarmDTO, destination As JobInfoForFarm) Implements IMapper(Of JobByFarmDTO, JobInfoForFarm).Map
        ' Runs first so the shared job fields are in place. The lines that follow set only the
        ' columns JobInfoForFarm adds.
        jobRecordMapper.Map(source, destination)
        destination.productName = getProductName(source)
        ' Field "North" with suffix "A" gives "North - A". An empty suffix gives just "North", and
        ' because VB string comparison treats Nothing as "", so does a missing suffix.
        destination.croppingFieldName = source.FieldName & If(source.Suffix = "", "", " - " & source.Suffix)
        ' getRate and getTotal return Object. Assigning the result to these String fields turns
        ' numbers into text, so a water volume of 200 is stored as "200".
        destination.rate = getRate(source)
        destination.total = getTotal(source)
        destination.reason = getReason(source)
    End Sub

    Private Function getReason(source As JobByFarmDTO)

        ' Only spraying jobs carry a reason, taken from the first product. A spraying job with no
        ' products, and every other job type, gives "-".
        Select Case source.JobType
            Case RecordingWS.JobType.SPRAYING
                Return If(source.Products.Count > 0, source.Products.First.Reason, "-")

            Case Else
                Return "-"
        End Select

    End Function


    Private Function getProductName(source As JobByFarmDTO)
        ' Spraying always shows "Mix", whatever its product count. Fertiliser jobs show the single
        ' product's name or "Mix" for several. Planting and harvesting show the crop name.
        Select Case source.JobType
            Case RecordingWS.JobType.SPRAYING
                Return "Mix"

            Case RecordingWS.JobType.FERTILISER, RecordingWS.JobType.ORGANIC_FERTILISER
                ' A fertiliser job with no products matches neither branch and leaves the Select,
                ' reaching the final "-".
                If source.Products.Count > 1 Then
                    Return "Mix"
                ElseIf source.Products.Count = 1 Then
                    Return source.Products.First.Name
                End If

            Case RecordingWS.JobType.PLANTING, RecordingWS.JobType.HARVESTING
                Return source.CropName

        End Select

        Return "-"
    End Function

    Private Function getRate(source As JobByFarmDTO)

        Select Case source.JobType
            Case RecordingWS.JobType.SPRAYING
                ' For spraying, the rate column shows the water volume rather than a product rate.
                Return source.WaterVolume

            Case RecordingWS.JobType.FERTILISER, RecordingWS.JobType.ORGANIC_FERTILISER
                ' Fertiliser jobs with no products fall through to "-".
                If source.Products.Count > 0 Then Return source.Products.First.Rate

            Case RecordingWS.JobType.PLANTING
                Return source.SeedRate

            Case RecordingWS.JobType.HARVESTING
                Return source.HarvestYield


        End Select

        Return "-"
    End Function

    Private Function getTotal(source As JobByFarmDTO)
        Select Case source.JobType
            Case RecordingWS.JobType.SPRAYING
                ' Water total is the volume times the area covered, rounded to two decimals: 150 ×
                ' 2.345 gives 351.75.
                Return Math.Round(source.WaterVolume * source.AreaCovered, 2)

            Case RecordingWS.JobType.FERTILISER, RecordingWS.JobType.ORGANIC_FERTILISER
                If source.Products.Count > 0 Then Return Math.Round(source.Products.First.Rate * source.Products.First.Total, 2)

            Case RecordingWS.JobType.PLANTING
                ' Planting and harvesting totals are taken from the DTO as given, without
                ' rounding.
                Return source.SeedTotal

            Case RecordingWS.JobType.HARVESTING
                Return source.HarvestTotal



        End Select

        ' Reached by unlisted job types and by fertiliser jobs without products.
        Return "-"
    End Function

End Class

Public Class FarmpHMapReportMapper
    Implements IMapper(Of FarmpHMapReportDTO, FarmpHMapReport)

    Public Sub Map(source As FarmpHMapReportDTO, destination As FarmpHMapReport) Implements IMapper(Of FarmpHMapReportDTO, FarmpHMapReport).Map
        ' Copies only the map-related subset of the detail report fields. A malformed FieldGuid
        ' makes Guid.Parse throw, and Extents is left as it was.
        destination.FieldGuid = Guid.Parse(source.FieldGuid)
        destination.FieldName = source.FieldName
        destination.pHMapFilename = source.pHMapFilename
        destination.Lime1Filename = source.Lime1Filename
        destination.Lime2Filename = source.Lime2Filename
        destination.TotalLime1 = source.TotalLime1
        destination.TotalLime2 = source.TotalLime2


    End Sub
End Class

Public Class FieldBasicMapper
    Implements IMapper(Of ReportingWS.FieldDTO, FieldBasic)
    Public Sub Map(source As ReportingWS.FieldDTO, destination As FieldBasic) Implements IMapper(Of ReportingWS.FieldDTO, FieldBasic).Map
        ' Only Guid and Name are filled. Id keeps its default of 0, so FieldBasic.Value reads 0
        ' for fields mapped here.
        destination.Guid = Guid.Parse(source.Guid)
        destination.Name = source.FieldName
    End Sub
End Class
