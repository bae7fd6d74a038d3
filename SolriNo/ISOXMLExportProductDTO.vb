Imports Alriria.BlackBoxAPI.Client.Model

''' <summary>
''' Holds four year-numbered jobs; any that are not set stay Nothing.
''' </summary>
Public Class ISOXMLExportProductDTO
    Public Year1VRTJob As JobDTO
    Public Year2VRTJob As JobDTO
    Public Year3VRTJob As JobDTO
    Public Year4VRTJob As JobDTO
End Class
