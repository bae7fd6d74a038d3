' Defines the data classes that a SOAP client exchanges with a service holding farm, field, crop,
' customer and job records. It also defines the event-argument classes that return the results of
' asynchronous calls. The record and DTO classes are plain property bags: XmlSerializer reads and
' writes them through public properties, each backed by a private field, and nothing here
' validates any value. Every reply type derives from WebServiceResponse, which carries an err
' code, and adds a data property holding either one record or an array of records. The XmlInclude
' list on that base lets the serializer map a reply to the right subclass. Each
' completed-event-args class stores the raw object array from an asynchronous invocation and
' exposes its first element, cast to one reply type, only after checking for failure or
' cancellation.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace RecordingWS
    
    ''' <summary>
    ''' Holds one field-information record: three Long keys, a text reference and a
    ''' latitude/longitude pair. XmlType puts the type in the service's XML namespace, so the names
    ''' the client writes and reads match the server's schema. SerializableAttribute also allows
    ''' field-based runtime serialization, and DebuggerStepThrough makes the debugger step over the
    ''' trivial accessors below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class FieldInfo_RecordDef
        
        ''' <summary>
        ''' Ids are 64-bit Long, matching xs:long on the wire. If an element is absent when a reply
        ''' is read, the field keeps its default of 0, so a zero id cannot be told apart from a
        ''' missing one.
        ''' </summary>
        Private pkFieldInfoIdField As Long
        
        Private fkFieldIdField As Long
        
        Private fkSoilTypeIdField As Long
        
        Private fkSoilTextureIdField As Long
        
        ''' <summary>
        ''' String members keep their default of Nothing when the element is not present, so callers
        ''' must test for Nothing before calling string methods on FieldRef.
        ''' </summary>
        Private fieldRefField As String
        
        ''' <summary>
        ''' Single keeps about seven significant digits. Near 51 degrees the gap between adjacent
        ''' Single values is 2^-18, about 0.0000038 degrees, so 51.501234 comes back as the nearest
        ''' representable value rather than exactly.
        ''' </summary>
        Private fieldLatField As Single
        
        Private fieldLngField As Single
        
        ''' <summary>
        ''' XmlSerializer uses the public property name as the element name, case included, so this
        ''' value travels in an element spelt pkFieldInfoId. Renaming a property here changes what
        ''' the client sends and what it expects to receive.
        ''' </summary>
        Public Property pkFieldInfoId() As Long
            Get
                Return Me.pkFieldInfoIdField
            End Get
            Set
                Me.pkFieldInfoIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Nothing here checks that fkFieldId refers to an existing field; the value is stored as
        ''' given.
        ''' </summary>
        Public Property fkFieldId() As Long
            Get
                Return Me.fkFieldIdField
            End Get
            Set
                Me.fkFieldIdField = value
            End Set
        End Property
        
        Public Property fkSoilTypeId() As Long
            Get
                Return Me.fkSoilTypeIdField
            End Get
            Set
                Me.fkSoilTypeIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Both soil keys are plain Longs. A value of 0 after deserialization may mean either a
        ''' zero key or an omitted element.
        ''' </summary>
        Public Property fkSoilTextureId() As Long
            Get
                Return Me.fkSoilTextureIdField
            End Get
            Set
                Me.fkSoilTextureIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This class mixes a lowercase key prefix with capitalised data names. Each spelling is
        ''' part of the XML contract and must stay exactly as written.
        ''' </summary>
        Public Property FieldRef() As String
            Get
                Return Me.fieldRefField
            End Get
            Set
                Me.fieldRefField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The setter takes any Single, including values outside the usual ±90 latitude range and
        ''' NaN. Range rules, if any apply, must be enforced by the caller or the server.
        ''' </summary>
        Public Property FieldLat() As Single
            Get
                Return Me.fieldLatField
            End Get
            Set
                Me.fieldLatField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Longitude follows the same precision rule as latitude. Near 0 degrees the representable
        ''' values are much closer together, so small longitudes keep finer detail than latitudes
        ''' near 51.
        ''' </summary>
        Public Property FieldLng() As Single
            Get
                Return Me.fieldLngField
            End Get
            Set
                Me.fieldLngField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs a customer identifier with a farm identifier, both as String. No format check is made,
    ''' so any text or Nothing passes through, and turning them into Guid values is up to the code
    ''' that reads them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class FarmGuidDTO
        
        Private customerGuidField As String
        
        Private farmGuidField As String
        
        ''' <summary>
        ''' The two properties are independent. Setting CustomerGuid does not look up or change
        ''' FarmGuid.
        ''' </summary>
        Public Property CustomerGuid() As String
            Get
                Return Me.customerGuidField
            End Get
            Set
                Me.customerGuidField = value
            End Set
        End Property
        
        Public Property FarmGuid() As String
            Get
                Return Me.farmGuidField
            End Get
            Set
                Me.farmGuidField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries a farm's name, identifiers and postal address together with the owning customer's
    ''' identifier. It is a separate class from ViewFarmDTO with no inheritance between them, so
    ''' converting one into the other means copying property by property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class ViewFarmExtendedDTO
        
        ''' <summary>
        ''' FarmId is numeric while FarmGuid is text. The class holds both without checking that
        ''' they name the same farm.
        ''' </summary>
        Private farmIdField As Long
        
        Private farmNameField As String
        
        Private farmGuidField As String
        
        Private customerGuidField As String
        
        ''' <summary>
        ''' ExternalId is free text, stored and serialized without any check.
        ''' </summary>
        Private externalIdField As String
        
        ''' <summary>
        ''' Boolean elements default to False when absent. This flag is not linked to the address
        ''' properties: the address fields keep whatever values they were given whether it is True
        ''' or False.
        ''' </summary>
        Private addressSameAsCustomerField As Boolean
        
        ''' <summary>
        ''' The address lines, city, county, country and postcode are independent strings. None is
        ''' required by this class, and Postcode has no format check.
        ''' </summary>
        Private address1Field As String
        
        Private address2Field As String
        
        Private cityField As String
        
        Private countyField As String
        
        Private countryField As String
        
        Private postcodeField As String
        
        ''' <summary>
        ''' XmlSerializer writes elements in the order the properties are declared, so reordering
        ''' them changes the element order of the XML this type produces.
        ''' </summary>
        Public Property FarmId() As Long
            Get
                Return Me.farmIdField
            End Get
            Set
                Me.farmIdField = value
            End Set
        End Property
        
        Public Property FarmName() As String
            Get
                Return Me.farmNameField
            End Get
            Set
                Me.farmNameField = value
            End Set
        End Property
        
        Public Property FarmGuid() As String
            Get
                Return Me.farmGuidField
            End Get
            Set
                Me.farmGuidField = value
            End Set
        End Property
        
        ''' <summary>
        ''' CustomerGuid is the only member this class has that ViewFarmDTO lacks. Code that handles
        ''' both types can rely on every other property name matching.
        ''' </summary>
        Public Property CustomerGuid() As String
            Get
                Return Me.customerGuidField
            End Get
            Set
                Me.customerGuidField = value
            End Set
        End Property
        
        Public Property ExternalId() As String
            Get
                Return Me.externalIdField
            End Get
            Set
                Me.externalIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reading AddressSameAsCustomer tells nothing about whether Address1 and the other address
        ''' fields are filled; check them separately.
        ''' </summary>
        Public Property AddressSameAsCustomer() As Boolean
            Get
                Return Me.addressSameAsCustomerField
            End Get
            Set
                Me.addressSameAsCustomerField = value
            End Set
        End Property
        
        Public Property Address1() As String
            Get
                Return Me.address1Field
            End Get
            Set
                Me.address1Field = value
            End Set
        End Property
        
        Public Property Address2() As String
            Get
                Return Me.address2Field
            End Get
            Set
                Me.address2Field = value
            End Set
        End Property
        
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        Public Property County() As String
            Get
                Return Me.countyField
            End Get
            Set
                Me.countyField = value
            End Set
        End Property
        
        Public Property Country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
        
        Public Property Postcode() As String
            Get
                Return Me.postcodeField
            End Get
            Set
                Me.postcodeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as ViewFarmExtendedDTO but without CustomerGuid. A reply carrying this type gives
    ''' no way, through this class, to find the owning customer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class ViewFarmDTO
        
        ''' <summary>
        ''' A FarmId of 0 after reading usually means the element was absent, since Long cannot be
        ''' Nothing.
        ''' </summary>
        Private farmIdField As Long
        
        Private farmNameField As String
        
        Private farmGuidField As String
        
        Private externalIdField As String
        
        ''' <summary>
        ''' The same Boolean default applies: when the element is missing the value reads as False,
        ''' not as unknown.
        ''' </summary>
        Private addressSameAsCustomerField As Boolean
        
        Private address1Field As String
        
        Private address2Field As String
        
        Private cityField As String
        
        Private countyField As String
        
        Private countryField As String
        
        Private postcodeField As String
        
        Public Property FarmId() As Long
            Get
                Return Me.farmIdField
            End Get
            Set
                Me.farmIdField = value
            End Set
        End Property
        
        Public Property FarmName() As String
            Get
                Return Me.farmNameField
            End Get
            Set
                Me.farmNameField = value
            End Set
        End Property
        
        Public Property FarmGuid() As String
            Get
                Return Me.farmGuidField
            End Get
            Set
                Me.farmGuidField = value
            End Set
        End Property
        
        Public Property ExternalId() As String
            Get
                Return Me.externalIdField
            End Get
            Set
                Me.externalIdField = value
            End Set
        End Property
        
        Public Property AddressSameAsCustomer() As Boolean
            Get
                Return Me.addressSameAsCustomerField
            End Get
            Set
                Me.addressSameAsCustomerField = value
            End Set
        End Property
        
        Public Property Address1() As String
            Get
                Return Me.address1Field
            End Get
            Set
                Me.address1Field = value
            End Set
        End Property
        
        Public Property Address2() As String
            Get
                Return Me.address2Field
            End Get
            Set
                Me.address2Field = value
            End Set
        End Property
        
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        Public Property County() As String
            Get
                Return Me.countyField
            End Get
            Set
                Me.countyField = value
            End Set
        End Property
        
        Public Property Country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
        
        Public Property Postcode() As String
            Get
                Return Me.postcodeField
            End Get
            Set
                Me.postcodeField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one customer's company details, postal address and a single contact person's name,
    ''' phones and email. Every member except CustomerId is a String that may be Nothing, and none
    ''' is validated.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class ViewCustomerDTO
        
        ''' <summary>
        ''' CustomerId is the numeric key; CustomerGuid below is a separate text identifier, and
        ''' nothing checks that the two agree.
        ''' </summary>
        Private customerIdField As Long
        
        Private companyNameField As String
        
        ''' <summary>
        ''' Telephone and email values are free text, so any formatting or checking has to happen in
        ''' the code that fills or reads this object.
        ''' </summary>
        Private companyTelephoneField As String
        
        Private companyEmailField As String
        
        Private customerGuidField As String
        
        Private externalIdField As String
        
        Private address1Field As String
        
        Private address2Field As String
        
        Private cityField As String
        
        Private countyField As String
        
        Private countryField As String
        
        Private postcodeField As String
        
        ''' <summary>
        ''' The contact fields describe one person. A customer with several contacts cannot be
        ''' represented in this type.
        ''' </summary>
        Private contactNameField As String
        
        Private contactTelephoneField As String
        
        Private contactMobileField As String
        
        Private contactEmailField As String
        
        Public Property CustomerId() As Long
            Get
                Return Me.customerIdField
            End Get
            Set
                Me.customerIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Property names here become element names, so CompanyName, ContactName and the rest must
        ''' keep their current spelling and case to stay compatible with the service.
        ''' </summary>
        Public Property CompanyName() As String
            Get
                Return Me.companyNameField
            End Get
            Set
                Me.companyNameField = value
            End Set
        End Property
        
        Public Property CompanyTelephone() As String
            Get
                Return Me.companyTelephoneField
            End Get
            Set
                Me.companyTelephoneField = value
            End Set
        End Property
        
        Public Property CompanyEmail() As String
            Get
                Return Me.companyEmailField
            End Get
            Set
                Me.companyEmailField = value
            End Set
        End Property
        
        Public Property CustomerGuid() As String
            Get
                Return Me.customerGuidField
            End Get
            Set
                Me.customerGuidField = value
            End Set
        End Property
        
        Public Property ExternalId() As String
            Get
                Return Me.externalIdField
            End Get
            Set
                Me.externalIdField = value
            End Set
        End Property
        
        Public Property Address1() As String
            Get
                Return Me.address1Field
            End Get
            Set
                Me.address1Field = value
            End Set
        End Property
        
        Public Property Address2() As String
            Get
                Return Me.address2Field
            End Get
            Set
                Me.address2Field = value
            End Set
        End Property
        
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        Public Property County() As String
            Get
                Return Me.countyField
            End Get
            Set
                Me.countyField = value
            End Set
        End Property
        
        Public Property Country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
        
        Public Property Postcode() As String
            Get
                Return Me.postcodeField
            End Get
            Set
                Me.postcodeField = value
            End Set
        End Property
        
        Public Property ContactName() As String
            Get
                Return Me.contactNameField
            End Get
            Set
                Me.contactNameField = value
            End Set
        End Property
        
        Public Property ContactTelephone() As String
            Get
                Return Me.contactTelephoneField
            End Get
            Set
                Me.contactTelephoneField = value
            End Set
        End Property
        
        Public Property ContactMobile() As String
            Get
                Return Me.contactMobileField
            End Get
            Set
                Me.contactMobileField = value
            End Set
        End Property
        
        Public Property ContactEmail() As String
            Get
                Return Me.contactEmailField
            End Get
            Set
                Me.contactEmailField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one cropping entry: the field and crop it links to, an area value, a season key, a
    ''' whole-field value, planned and actual dates, and a text suffix. Keys are Long, area is
    ''' Single and the dates are Date.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class CroppingField_RecordDef
        
        ''' <summary>
        ''' pkCroppingFieldId is this record's own key; fkFieldId, fkCropId and fkCropSeason point
        ''' at other records and are not checked here.
        ''' </summary>
        Private pkCroppingFieldIdField As Long
        
        Private fkFieldIdField As Long
        
        Private fkCropIdField As Long
        
        ''' <summary>
        ''' CropSize is a Single, so sums across many entries collect rounding error. Adding 0.1 ten
        ''' times in Single precision does not give exactly 1.
        ''' </summary>
        Private cropSizeField As Single
        
        Private croppingFieldGuidField As String
        
        Private fkCropSeasonField As Long
        
        ''' <summary>
        ''' WholeField is an Integer with no restriction in this class; any Integer value is kept
        ''' and sent as given.
        ''' </summary>
        Private wholeFieldField As Integer
        
        ''' <summary>
        ''' A Date defaults to Date.MinValue when its element is absent. XmlSerializer writes a Date
        ''' with or without a time-zone offset according to its Kind, so Local, Utc and Unspecified
        ''' values produce different text.
        ''' </summary>
        Private plannedDateField As Date
        
        ''' <summary>
        ''' Nothing checks that ActualDate comes after PlannedDate, or that either falls inside the
        ''' crop season named by fkCropSeason.
        ''' </summary>
        Private actualDateField As Date
        
        Private suffixField As String
        
        Public Property pkCroppingFieldId() As Long
            Get
                Return Me.pkCroppingFieldIdField
            End Get
            Set
                Me.pkCroppingFieldIdField = value
            End Set
        End Property
        
        Public Property fkFieldId() As Long
            Get
                Return Me.fkFieldIdField
            End Get
            Set
                Me.fkFieldIdField = value
            End Set
        End Property
        
        Public Property fkCropId() As Long
            Get
                Return Me.fkCropIdField
            End Get
            Set
                Me.fkCropIdField = value
            End Set
        End Property
        
        Public Property CropSize() As Single
            Get
                Return Me.cropSizeField
            End Get
            Set
                Me.cropSizeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' CroppingFieldGuid is text, separate from the numeric pkCroppingFieldId, and the two are
        ''' not cross-checked.
        ''' </summary>
        Public Property CroppingFieldGuid() As String
            Get
                Return Me.croppingFieldGuidField
            End Get
            Set
                Me.croppingFieldGuidField = value
            End Set
        End Property
        
        Public Property fkCropSeason() As Long
            Get
                Return Me.fkCropSeasonField
            End Get
            Set
                Me.fkCropSeasonField = value
            End Set
        End Property
        
        Public Property WholeField() As Integer
            Get
                Return Me.wholeFieldField
            End Get
            Set
                Me.wholeFieldField = value
            End Set
        End Property
        
        Public Property PlannedDate() As Date
            Get
                Return Me.plannedDateField
            End Get
            Set
                Me.plannedDateField = value
            End Set
        End Property
        
        Public Property ActualDate() As Date
            Get
                Return Me.actualDateField
            End Get
            Set
                Me.actualDateField = value
            End Set
        End Property
        
        Public Property Suffix() As String
            Get
                Return Me.suffixField
            End Get
            Set
                Me.suffixField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Pairs a cropping entry with the crop it uses, so one reply carries both. Nothing here ties
    ''' croppingField.fkCropId to crop.pkCropId, so code that assumes they match should compare
    ''' them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class CroppingFieldWithCrop
        
        ''' <summary>
        ''' Both members are object references and stay Nothing when their elements are missing, so
        ''' test each before reading through it.
        ''' </summary>
        Private croppingFieldField As CroppingField_RecordDef
        
        Private cropField As Crop_RecordDef
        
        ''' <summary>
        ''' The lowercase property names make the elements lowercase too, unlike most other classes
        ''' in this namespace. Changing the case breaks the exchange with the service.
        ''' </summary>
        Public Property croppingField() As CroppingField_RecordDef
            Get
                Return Me.croppingFieldField
            End Get
            Set
                Me.croppingFieldField = value
            End Set
        End Property
        
        Public Property crop() As Crop_RecordDef
            Get
                Return Me.cropField
            End Get
            Set
                Me.cropField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one crop: numeric key, name, variety, colour, seed and crop prices per kilogram, a
    ''' company key and a text identifier.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class Crop_RecordDef
        
        Private pkCropIdField As Long
        
        Private cropNameField As String
        
        Private varietyField As String
        
        Private colourField As String
        
        ''' <summary>
        ''' Prices are Single, so a value such as 0.1 is stored as the nearest binary fraction,
        ''' slightly above 0.1. Money calculations built on these values should round their results.
        ''' </summary>
        Private seedPricePerKgField As Single
        
        Private cropPricePerKgField As Single
        
        ''' <summary>
        ''' fkCompanyId ties the crop to a company by key only. This class does not hold or load the
        ''' company record.
        ''' </summary>
        Private fkCompanyIdField As Long
        
        Private cropGuidField As String
        
        Public Property pkCropId() As Long
            Get
                Return Me.pkCropIdField
            End Get
            Set
                Me.pkCropIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' CropName, Variety and Colour are free text and may be Nothing after reading if the reply
        ''' omits them.
        ''' </summary>
        Public Property CropName() As String
            Get
                Return Me.cropNameField
            End Get
            Set
                Me.cropNameField = value
            End Set
        End Property
        
        Public Property Variety() As String
            Get
                Return Me.varietyField
            End Get
            Set
                Me.varietyField = value
            End Set
        End Property
        
        Public Property Colour() As String
            Get
                Return Me.colourField
            End Get
            Set
                Me.colourField = value
            End Set
        End Property
        
        Public Property SeedPricePerKg() As Single
            Get
                Return Me.seedPricePerKgField
            End Get
            Set
                Me.seedPricePerKgField = value
            End Set
        End Property
        
        Public Property CropPricePerKg() As Single
            Get
                Return Me.cropPricePerKgField
            End Get
            Set
                Me.cropPricePerKgField = value
            End Set
        End Property
        
        Public Property fkCompanyId() As Long
            Get
                Return Me.fkCompanyIdField
            End Get
            Set
                Me.fkCompanyIdField = value
            End Set
        End Property
        
        Public Property CropGuid() As String
            Get
                Return Me.cropGuidField
            End Get
            Set
                Me.cropGuidField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one crop season: numeric key, company and farm keys, a name, a date range and a
    ''' text identifier.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class CropSeason_RecordDef
        
        Private pkCropSeasonIdField As Long
        
        Private fkCompanyIdField As Long
        
        Private fkFarmIdField As Long
        
        Private nameField As String
        
        ''' <summary>
        ''' FromDate and ToDate are independent. Nothing ensures that FromDate is on or before
        ''' ToDate, and both read as Date.MinValue when absent.
        ''' </summary>
        Private fromDateField As Date
        
        Private toDateField As Date
        
        ''' <summary>
        ''' The property is spelt CropSeasonGUID, with GUID in capitals, unlike the Guid spelling
        ''' used elsewhere, and the element name follows that spelling exactly.
        ''' </summary>
        Private cropSeasonGUIDField As String
        
        Public Property pkCropSeasonId() As Long
            Get
                Return Me.pkCropSeasonIdField
            End Get
            Set
                Me.pkCropSeasonIdField = value
            End Set
        End Property
        
        Public Property fkCompanyId() As Long
            Get
                Return Me.fkCompanyIdField
            End Get
            Set
                Me.fkCompanyIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A season carries both fkCompanyId and fkFarmId, so code that filters seasons by farm can
        ''' use fkFarmId directly.
        ''' </summary>
        Public Property fkFarmId() As Long
            Get
                Return Me.fkFarmIdField
            End Get
            Set
                Me.fkFarmIdField = value
            End Set
        End Property
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property FromDate() As Date
            Get
                Return Me.fromDateField
            End Get
            Set
                Me.fromDateField = value
            End Set
        End Property
        
        Public Property ToDate() As Date
            Get
                Return Me.toDateField
            End Get
            Set
                Me.toDateField = value
            End Set
        End Property
        
        Public Property CropSeasonGUID() As String
            Get
                Return Me.cropSeasonGUIDField
            End Get
            Set
                Me.cropSeasonGUIDField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Base of every reply type, carrying only err. Each XmlInclude entry tells XmlSerializer about
    ''' one derived type, so it can write and read an xsi:type marker when a member is declared as
    ''' WebServiceResponse. A new subclass that is not listed here fails to serialize through the
    ''' base type with an InvalidOperationException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SoilTypeListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SoilTextureListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ProductRecordResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ProductListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(DeleteJobRecordResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(JobRecordResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(JobListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(JobByFarmListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FieldSizeResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FieldGuidResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FieldResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FieldInfoRecordResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FarmGuidResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FarmExtendedResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FarmResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CustomerResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CroppingFieldRecordResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CroppingFieldListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CropListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CropSeasonRecordResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(CropSeasonListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(FarmMapListResponse)),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class WebServiceResponse
        
        ''' <summary>
        ''' The err value is of WebServiceHelperEnum. Reading it is the first step before trusting
        ''' data on any subclass, since an enum element that is absent reads as the enum's default
        ''' value.
        ''' </summary>
        Private errField As WebServiceHelperEnum
        
        ''' <summary>
        ''' Every subclass inherits this property unchanged, so generic code can check err on any
        ''' reply without knowing its concrete type.
        ''' </summary>
        Public Property err() As WebServiceHelperEnum
            Get
                Return Me.errField
            End Get
            Set
                Me.errField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' List replies share one pattern: err from the base plus a data array. The array may be
    ''' Nothing when the reply has no data element, so check it before using For Each or Length.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class SoilTypeListResponse
        Inherits WebServiceResponse
        
        ''' <summary>
        ''' Arrays are stored by reference. Changing an element of the array returned by data
        ''' changes the object this reply holds.
        ''' </summary>
        Private dataField() As SoilType_RecordDef
        
        Public Property data() As SoilType_RecordDef()
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same list pattern as SoilTypeListResponse, for soil-texture records.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class SoilTextureListResponse
        Inherits WebServiceResponse
        
        Private dataField() As SoilTexture_RecordDef
        
        Public Property data() As SoilTexture_RecordDef()
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Single-record replies share another pattern: err plus one data object that may be Nothing,
    ''' for example when err reports a failure.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class ProductRecordResponse
        Inherits WebServiceResponse
        
        Private dataField As ProductDTO
        
        Public Property data() As ProductDTO
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Product list reply. Like the other list types, its data array length gives the number of
    ''' records returned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class ProductListResponse
        Inherits WebServiceResponse
        
        Private dataField() As ProductDTO
        
        Public Property data() As ProductDTO()
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to a delete request. It carries only a Long id, with no data record, and it reads as 0
    ''' when the element is absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class DeleteJobRecordResponse
        Inherits WebServiceResponse
        
        Private idField As Long
        
        Public Property id() As Long
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Single-job reply. The data member is a JobInfoDTO and follows the single-record pattern.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class JobRecordResponse
        Inherits WebServiceResponse
        
        Private dataField As JobInfoDTO
        
        Public Property data() As JobInfoDTO
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' List of jobs as a JobInfoDTO array, distinct from JobByFarmListResponse, which uses a
    ''' different element type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class JobListResponse
        Inherits WebServiceResponse
        
        Private dataField() As JobInfoDTO
        
        Public Property data() As JobInfoDTO()
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Job list whose elements are JobByFarmDTO records. Code written for JobListResponse cannot
    ''' take this array without converting each item.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class JobByFarmListResponse
        Inherits WebServiceResponse
        
        Private dataField() As JobByFarmDTO
        
        Public Property data() As JobByFarmDTO()
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply holding one FieldSizeDTO value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class FieldSizeResponse
        Inherits WebServiceResponse
        
        Private dataField As FieldSizeDTO
        
        Public Property data() As FieldSizeDTO
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply holding one FieldGuidDTO value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class FieldGuidResponse
        Inherits WebServiceResponse
        
        Private dataField As FieldGuidDTO
        
        Public Property data() As FieldGuidDTO
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply holding one ViewFieldDTO value, a different type from FieldInfo_RecordDef used in
    ''' FieldInfoRecordResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class FieldResponse
        Inherits WebServiceResponse
        
        Private dataField As ViewFieldDTO
        
        Public Property data() As ViewFieldDTO
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply wrapping one FieldInfo_RecordDef. Its soil keys and coordinates follow the defaults
    ''' and precision noted on that class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class FieldInfoRecordResponse
        Inherits WebServiceResponse
        
        Private dataField As FieldInfo_RecordDef
        
        Public Property data() As FieldInfo_RecordDef
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply wrapping one FarmGuidDTO, the customer and farm identifier pair.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class FarmGuidResponse
        Inherits WebServiceResponse
        
        Private dataField As FarmGuidDTO
        
        Public Property data() As FarmGuidDTO
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Farm reply that includes the customer identifier, wrapping ViewFarmExtendedDTO.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class FarmExtendedResponse
        Inherits WebServiceResponse
        
        Private dataField As ViewFarmExtendedDTO
        
        Public Property data() As ViewFarmExtendedDTO
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Farm reply without the customer identifier, wrapping ViewFarmDTO. Pick this or
    ''' FarmExtendedResponse according to whether CustomerGuid is needed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class FarmResponse
        Inherits WebServiceResponse
        
        Private dataField As ViewFarmDTO
        
        Public Property data() As ViewFarmDTO
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply wrapping one ViewCustomerDTO.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class CustomerResponse
        Inherits WebServiceResponse
        
        Private dataField As ViewCustomerDTO
        
        Public Property data() As ViewCustomerDTO
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply wrapping one CroppingFieldWithCrop, so a single call returns the cropping entry and
    ''' its crop together.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class CroppingFieldRecordResponse
        Inherits WebServiceResponse
        
        Private dataField As CroppingFieldWithCrop
        
        Public Property data() As CroppingFieldWithCrop
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' List of cropping entries, each paired with its crop. Any element of the array may itself
    ''' hold Nothing in croppingField or crop.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class CroppingFieldListResponse
        Inherits WebServiceResponse
        
        Private dataField() As CroppingFieldWithCrop
        
        Public Property data() As CroppingFieldWithCrop()
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' List of Crop_RecordDef records, with the same Nothing check on data as the other list
    ''' replies.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class CropListResponse
        Inherits WebServiceResponse
        
        Private dataField() As Crop_RecordDef
        
        Public Property data() As Crop_RecordDef()
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply wrapping one CropSeason_RecordDef.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class CropSeasonRecordResponse
        Inherits WebServiceResponse
        
        Private dataField As CropSeason_RecordDef
        
        Public Property data() As CropSeason_RecordDef
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' List of crop seasons. Their date ranges are not checked against one another, so overlapping
    ''' seasons can appear in the same array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class CropSeasonListResponse
        Inherits WebServiceResponse
        
        Private dataField() As CropSeason_RecordDef
        
        Public Property data() As CropSeason_RecordDef()
            Get
                Return Me.dataField
            End Get
            Set
                Me.dataField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Argument passed to the completion handler of the asynchronous GetCroppingFieldsForFarmMap
    ''' call. It keeps the raw results array and, through the base class, the error, the cancelled
    ''' flag and the caller's user state.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCroppingFieldsForFarmMapCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array the invocation produced. Only element 0 is read, so the array must have
        ''' at least one element when the call succeeds.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits creation to this assembly. The base constructor records the exception, the
        ''' cancelled flag and the user state, and the results array is stored as a reference, not
        ''' copied.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Result is the only access to the reply. Handlers that read it without first checking
        ''' Error or Cancelled get an exception instead of a value.
        ''' </summary>
        Public ReadOnly Property Result() As FarmMapListResponse
            Get
                ' RaiseExceptionIfNecessary throws InvalidOperationException when the call was
                ' cancelled, and TargetInvocationException wrapping Error when it failed. This
                ' runs before results is touched, so a failed or cancelled call reports its own
                ' cause rather than an index or cast error.
                Me.RaiseExceptionIfNecessary
                ' CType throws InvalidCastException if element 0 is of another type; a Nothing
                ' element comes back as Nothing without error.
                Return CType(Me.results(0),FarmMapListResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion argument for the asynchronous GetCropSeasonByUserGUID call, built the same way
    ''' but exposing a CropSeasonListResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCropSeasonByUserGUIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The constructor passes exception, cancelled and userState to the base before storing
        ''' results, so the base's checks can use them from then on.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Check Error and Cancelled, or catch the exception, before reading Result; on success,
        ''' also check the reply's err and whether its data array is Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As CropSeasonListResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 0 is cast to CropSeasonListResponse; any other type there causes
                ' InvalidCastException.
                Return CType(Me.results(0),CropSeasonListResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion argument for the asynchronous AddCropSeasonForCompany call, exposing a
    ''' CropSeasonRecordResponse that holds the single season record in its data property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AddCropSeasonForCompanyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Same pattern as the other completion classes: the base keeps the error state, this class
        ''' keeps only the results array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CropSeasonRecordResponse
            Get
                ' Reading Result rethrows a failure or cancellation first, so a handler that gets
                ' a value knows the call itself finished.
                Me.RaiseExceptionIfNecessary
                ' The cast yields the season-record reply. Its err should still be checked, since
                ' a reply that arrived successfully can still report an error code.
                Return CType(Me.results(0),CropSeasonRecordResponse)
            End Get
        End Property
    End Class
End Namespace
