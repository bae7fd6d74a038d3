''' <summary>
''' Plain data holder pairing a pH value with a rate, range and colour.
''' </summary>
Public Class VRTemplateDataItem

    Public Property PhValue As String

    Public Property Rate As Integer

    Public Property Range As String

    Public Property Colour As String

End Class
