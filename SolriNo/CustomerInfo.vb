''' <summary>
''' Holds a customer's company and customer identifiers, company contact details, postal address, a
''' named contact and an external identifier, as plain public fields with no behaviour.
''' </summary>
Public Class CustomerInfo
    Inherits Object

    Public companyId As Long
    Public customerId As Long

    Public companyName As String
    Public companyTelephone As String
    Public companyEmail As String

    Public address1 As String
    Public address2 As String
    Public city As String
    Public county As String
    Public country As String
    Public postcode As String

    Public contactName As String
    Public contactTelephone As String
    Public contactMobile As String
    Public contactEmail As String
    Public externalId As String

End Class
