''' <summary>
''' Holds the data for a pH report on one field: its identity, size and boundary file, plus one
''' nested map record. That record carries nutrient map statistics, a list of samples and up to two
''' yearly variable-rate product maps. All classes are plain public fields filled through
''' constructors.
''' </summary>
Public Class pHReportDTO
    Public FieldId As Long
    Public FieldName As String
    Public FieldSize As Double
    Public FieldBoundaryFilename As String
    ''' <summary>
    ''' Created with the parameterless constructor, so it holds no names until replaced or filled.
    ''' </summary>
    Public pH As New pHReportMapDTO

    Public Sub New(ByVal newFieldId As String, ByVal newFieldName As String, ByVal newFieldSize As Double, ByVal newBoundaryFilename As String)
        ' CLng throws InvalidCastException for non-numeric text and rounds fractions to the
        ' nearest even number, so "12.5" gives 12.
        FieldId = CLng(newFieldId)
        FieldName = newFieldName
        FieldSize = newFieldSize
        FieldBoundaryFilename = newBoundaryFilename
    End Sub

End Class

Public Class pHReportMapDTO
    Public NutrientName As String
    Public Nutrient As New pHReportNutrientMapDTO
    Public SampleDate As String
    Public Samples As New List(Of ReportSamplesDTO)
    Public VRTProductName As String
    ''' <summary>
    ''' Unlike Nutrient and Samples, both yearly maps start as Nothing until assigned.
    ''' </summary>
    Public VRTYear1 As pHReportVRTMapDTO
    Public VRTYear2 As pHReportVRTMapDTO

    Public Sub New(ByVal newNutrientName As String, ByVal newProductName As String)
        NutrientName = newNutrientName
        VRTProductName = newProductName
    End Sub

    Public Sub New()

    End Sub
End Class

Public Class pHReportNutrientMapDTO
    Public Filename As String
    Public MinimumValue As Single
    Public MaximumValue As Single
    Public AverageValue As Single
    Public TargetIndex As Single
    ''' <summary>
    ''' The value statistics are Single, but these indexes are Short, so only whole numbers fit
    ''' here.
    ''' </summary>
    Public MinimumIndex As Short
    Public MaximumIndex As Short
    Public AverageIndex As Short

    Public Sub New(ByVal newFilename As String, ByVal newMinValue As Single, ByVal newMaxValue As Single, ByVal newAvgValue As Single, ByVal newTargetIndex As Single, ByVal newMinIndex As Short, ByVal newMaxIndex As Short, ByVal newAvgIndex As Short)
        Filename = newFilename
        MinimumValue = newMinValue
        MaximumValue = newMaxValue
        AverageValue = newAvgValue
        TargetIndex = newTargetIndex
        MinimumIndex = newMinIndex
        MaximumIndex = newMaxIndex
        AverageIndex = newAvgIndex
    End Sub

    Public Sub New()

    End Sub

End Class

Public Class pHReportVRTMapDTO
    Public Filename As String
    Public TotalProduct As Single
    Public MinimumValue As Single
    Public MaximumValue As Single
    Public AverageValue As Single
    Public LayerName As String

    ''' <summary>
    ''' TotalProduct comes second in the arguments, before the minimum, maximum and average.
    ''' </summary>
    Public Sub New(ByVal newFilename As String, ByVal newTotalProduct As Single, ByVal newMinValue As Single, ByVal newMaxValue As Single, ByVal newAvValue As Single, ByVal newLayerName As String)
        Filename = newFilename
        TotalProduct = newTotalProduct
        MinimumValue = newMinValue
        MaximumValue = newMaxValue
        AverageValue = newAvValue
        LayerName = newLayerName
    End Sub

    Public Sub New()

    End Sub

End Class
