''' <summary>
''' Plain holders for spray job inputs and per-product spray lines, where CanDelete starts as the
''' text "Delete".
''' </summary>
Public Class SprayInputs
    Public waterRate As Double
    Public sprayQuality As RecordingWS.JobSprayQuality
End Class

Public Class SprayProduct
    Public Product As Product
    Public TargetRate As Double
    Public TotalAmount As Double
    Public Reason As String
    Public CanDelete As String = "Delete"
End Class
