''' <summary>
''' Data holders for one nutrient's part of a report. PKReportMapDTO ties a nutrient name to a
''' summary map (PKReportNutrientMapDTO), its sample points (ReportSamplesDTO) and four yearly VRT
''' maps (PKReportVRTMapDTO) under one product name. ProductColourRange pairs a value band with an
''' index label and a colour. None of these types compute anything; parameterless constructors leave
''' every field at its default so callers can fill them one by one.
''' </summary>
Public Class PKReportMapDTO
    Public NutrientName As String
    Public Nutrient As PKReportNutrientMapDTO
    Public SampleDate As String
    ''' <summary>
    ''' Samples starts as an empty list, so callers can Add without a null check; Nutrient and the
    ''' four VRT years start as Nothing.
    ''' </summary>
    Public Samples As New List(Of ReportSamplesDTO)
    Public VRTProductName As String
    Public VRTYear1 As PKReportVRTMapDTO
    Public VRTYear2 As PKReportVRTMapDTO
    Public VRTYear3 As PKReportVRTMapDTO
    Public VRTYear4 As PKReportVRTMapDTO

    ''' <summary>
    ''' Sets only the nutrient and product names; the sample date, the summary map and the yearly
    ''' maps stay unset.
    ''' </summary>
    Sub New(ByVal newNutrientName As String, ByVal newProductName As String)
        NutrientName = newNutrientName
        VRTProductName = newProductName
    End Sub
    Sub New()

    End Sub

End Class

''' <summary>
''' Summary of one nutrient map file: numeric minimum, maximum and average as Single, plus a string
''' index label for the target and for each of those three values.
''' </summary>
Public Class PKReportNutrientMapDTO
    Public Filename As String
    Public MinimumValue As Single
    Public MaximumValue As Single
    Public AverageValue As Single
    Public TargetIndex As String
    Public MinimumIndex As String
    Public MaximumIndex As String
    Public AverageIndex As String

    Sub New(ByVal newFilename As String, ByVal newMinValue As Single, ByVal newMaxValue As Single, ByVal newAvgValue As Single, ByVal newTargetIndex As String,
            ByVal newMinIndex As String, ByVal newMaxIndex As String, ByVal newAvgIndex As String)
        Filename = newFilename
        MinimumValue = newMinValue
        MaximumValue = newMaxValue
        AverageValue = newAvgValue
        TargetIndex = newTargetIndex
        MinimumIndex = newMinIndex
        MaximumIndex = newMaxIndex
        AverageIndex = newAvgIndex
    End Sub

    Sub New()

    End Sub
End Class

''' <summary>
''' A value band from lowerValue to upperValue with its index label and colour; whether the bounds
''' are inclusive is left to the code that compares values against it.
''' </summary>
Public Class ProductColourRange
    Public lowerValue As Double
    Public upperValue As Double
    Public Index As String
    Public Colour As String

    Sub New(ByVal newLowerValue As Double, ByVal newUpperValue As Double, ByVal newIndex As String, ByVal newColour As String)
        lowerValue = newLowerValue
        upperValue = newUpperValue
        Index = newIndex
        Colour = newColour
    End Sub

    Sub New()

    End Sub
End Class

''' <summary>
''' One sample point: longitude, latitude, reference and result, with Index defaulting to an empty
''' string when the caller omits it.
''' </summary>
Public Class ReportSamplesDTO
    Public Longitude As Double
    Public Latitude As Double
    Public SampleRef As String
    Public Result As Single
    Public Index As String

    Sub New(ByVal newLongitude As Double, ByVal newLatitude As Double, ByVal newSampleRef As String, ByVal newSampleResult As Single, Optional ByVal newIndex As String = "")
        Longitude = newLongitude
        Latitude = newLatitude
        SampleRef = newSampleRef
        Result = newSampleResult
        Index = newIndex
    End Sub
End Class

''' <summary>
''' Summary of one year's VRT map: file name, total product, minimum, maximum and average values,
''' and layer name.
''' </summary>
Public Class PKReportVRTMapDTO
    Public Filename As String
    Public TotalProduct As Single
    Public MinimumValue As Single
    Public MaximumValue As Single
    Public AverageValue As Single
    Public LayerName As String

    Sub New(ByVal newFilename As String, ByVal newTotalProduct As Single, ByVal newMinValue As Single, ByVal newMaxValue As Single, ByVal newAvValue As Single, ByVal newLayerName As String)
        Filename = newFilename
        TotalProduct = newTotalProduct
        MinimumValue = newMinValue
        MaximumValue = newMaxValue
        AverageValue = newAvValue
        LayerName = newLayerName
    End Sub

    Sub New()

    End Sub
End Class
