''' <summary>
''' A named colour scheme (for example "pH" or a nutrient): its bands, lowest first.
''' </summary>
Public Class ColorRangeType
    Public Name As String = ""
    Public NumDecimals As Integer
    Public StandardDeviation As Double
    Public ShowPercentageInResults As Boolean
    Public ColorRangeMethod As Alriria.Libraries.PWContour.Win32.ColorRangeMethodType = Alriria.Libraries.PWContour.Win32.ColorRangeMethodType.STATIC_RANGE
    Public NumColors As Integer
    Public IndicyValues As New List(Of IndicyType)
End Class
