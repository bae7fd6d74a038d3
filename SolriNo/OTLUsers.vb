''' <summary>
''' Plain data holder with two public String fields, both Nothing until assigned.
''' </summary>
Public Class OTLUsers
    Public detail, email As String
End Class
