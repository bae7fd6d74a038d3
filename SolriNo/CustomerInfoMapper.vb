' Copies a customer view from the recording service into CustomerInfo one member at a time,
' covering company details, postal address, contact person and an external identifier.
Imports Boxed.Mapping
Public Class CustomerInfoMapper
    Implements IMapper(Of RecordingWS.ViewCustomerDTO, CustomerInfo)

''' <summary>
''' Each of the fifteen members is assigned directly from its source counterpart; nothing is
''' trimmed, validated or defaulted.
''' </summary>
Public Sub Map(ByVal source As RecordingWS.ViewCustomerDTO, ByVal destination As Solrino.CustomerInfo) Implements IMapper(Of RecordingWS.ViewCustomerDTO, CustomerInfo).Map
    destination.customerId = source.CustomerId
    destination.companyName = source.CompanyName
    destination.companyTelephone = source.CompanyTelephone
    destination.companyEmail = source.CompanyEmail
    destination.address1 = source.Address1
    destination.address2 = source.Address2
    destination.city = source.City
    destination.county = source.County
    destination.country = source.Country
    destination.postcode = source.Postcode
    destination.contactName = source.ContactName
    destination.contactTelephone = source.ContactTelephone
    destination.contactMobile = source.ContactMobile
    destination.contactEmail = source.ContactEmail
    destination.externalId = source.ExternalId
End Sub
End Class
