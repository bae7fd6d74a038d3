''' <summary>
''' One crop year's report entry: crop, target yield, option and organic input with its rate.
''' </summary>
Public Class PKReportCroppingDTO
    Public CropName As String
    Public TargetYield As Double
    Public CropOption As String
    Public OrganicInputName As String
    Public OrganicApplicationRate As Double

End Class
