' Carries data between the application and an XML web service. Each class is a plain bag of
' private fields behind public read/write properties, and XmlSerializer maps every public property
' to an XML element named exactly after it, in declaration order, within the namespace given in
' each XmlType attribute. Replies nest: FarmMapListResponse holds FieldsForFarmMapDTO items, each
' holding CroppingFieldForFarmMapDTO items, and job records hold their product lines in the same
' way. No property validates or transforms its value, so whatever a caller sets is what goes on
' the wire. Any element missing from a reply leaves its field at the type default: Nothing, 0,
' False, an enum's zero value or Date.MinValue.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace RecordingWS

    ''' <summary>
    ''' Wraps the farm-map field list in the shared response shape; XmlSerializer writes the
    ''' inherited WebServiceResponse members before the data element. The attribute block marks the
    ''' class as tool-produced and allows runtime serialization of its private fields. It also has
    ''' the debugger step over the one-line accessors and keeps the class in code view instead of a
    ''' designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FarmMapListResponse
        Inherits WebServiceResponse

        ''' <summary>
        ''' Stays Nothing when the reply has no data element, so callers must test for Nothing
        ''' before looping. A present but empty element deserializes to a zero-length array instead.
        ''' </summary>
        Private dataField() As FieldsForFarmMapDTO

        ''' <summary>
        ''' The element name is the property name exactly, lowercase data included. XML names are
        ''' case-sensitive, so a rename or a change of case stops the reply's element from binding
        ''' here.
        ''' </summary>
        Public Property data() As FieldsForFarmMapDTO()
            Get
                ' Returns the stored array itself, not a copy, so changing an element through the
                ' result changes this response's contents.
                Return Me.dataField
            End Get
            Set
                ' Keeps the caller's array reference, so later changes the caller makes to that
                ' array's items also show through this property.
                Me.dataField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One field in the farm-map list, pairing a field identifier and name with the cropped areas
    ''' drawn on it. Among the types shown it appears only as the element type of
    ''' FarmMapListResponse.data.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FieldsForFarmMapDTO

        ''' <summary>
        ''' The identifier is held as text with no format check, so any string round-trips
        ''' unchanged. Parsing it with Guid.Parse is left to the consumer and throws FormatException
        ''' on malformed text.
        ''' </summary>
        Private fieldGuidField As String

        ''' <summary>
        ''' Display name as text. When the reply omits it, it stays Nothing rather than becoming an
        ''' empty string.
        ''' </summary>
        Private fieldNameField As String

        ''' <summary>
        ''' Each item becomes a child element of CroppingFields. Nothing here means the element was
        ''' absent, which differs from an empty list, so consumers should check for Nothing before
        ''' iterating.
        ''' </summary>
        Private croppingFieldsField() As CroppingFieldForFarmMapDTO

        Public Property FieldGuid() As String
            Get
                Return Me.fieldGuidField
            End Get
            Set
                Me.fieldGuidField = value
            End Set
        End Property

        Public Property FieldName() As String
            Get
                Return Me.fieldNameField
            End Get
            Set
                Me.fieldNameField = value
            End Set
        End Property

        ''' <summary>
        ''' Exposes the nested array by reference, so edits to its items affect this field object
        ''' directly.
        ''' </summary>
        Public Property CroppingFields() As CroppingFieldForFarmMapDTO()
            Get
                Return Me.croppingFieldsField
            End Get
            Set
                Me.croppingFieldsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes one cropped area of a field for map drawing: which cropping record it is, where
    ''' its boundary is kept, and what crop name and colour to show. All four values are plain
    ''' strings, so any conversion, such as turning CropColour into a drawing colour, happens in the
    ''' consumer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CroppingFieldForFarmMapDTO

        ''' <summary>
        ''' Identifier text for the cropping record, kept separate from the parent field's
        ''' FieldGuid. Nothing here checks that the two relate.
        ''' </summary>
        Private croppingFieldGuidField As String

        ''' <summary>
        ''' Only a file name travels in this message; the boundary shape itself is not part of it,
        ''' so drawing the area needs the named file to be obtained separately.
        ''' </summary>
        Private boundaryFilenameField As String

        ''' <summary>
        ''' Crop label as text. Several cropping areas may carry the same name, because nothing here
        ''' enforces uniqueness.
        ''' </summary>
        Private cropNameField As String

        ''' <summary>
        ''' The colour travels as text in whatever notation the sender chose. Nothing here parses or
        ''' checks it, so a bad value only fails where the consumer converts it.
        ''' </summary>
        Private cropColourField As String

        Public Property CroppingFieldGuid() As String
            Get
                Return Me.croppingFieldGuidField
            End Get
            Set
                Me.croppingFieldGuidField = value
            End Set
        End Property

        Public Property BoundaryFilename() As String
            Get
                Return Me.boundaryFilenameField
            End Get
            Set
                Me.boundaryFilenameField = value
            End Set
        End Property

        Public Property CropName() As String
            Get
                Return Me.cropNameField
            End Get
            Set
                Me.cropNameField = value
            End Set
        End Property

        ''' <summary>
        ''' The setter accepts any string, Nothing included. A Nothing value is left out of the
        ''' serialized XML rather than written as an empty element.
        ''' </summary>
        Public Property CropColour() As String
            Get
                Return Me.cropColourField
            End Get
            Set
                Me.cropColourField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Payload for creating a product. Unlike ProductDTO it has no ProductId or ProductStatus, so
    ''' the sender cannot set identity or status through this type. The nutrient percentages are
    ''' Doubles that start at 0, so a nutrient left unset is sent as 0 rather than omitted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class NewProductDTO

        ''' <summary>
        ''' Name and manufacturer strings are optional on the wire: a member left as Nothing
        ''' produces no element at all.
        ''' </summary>
        Private productNameField As String

        Private manufacturerField As String

        ''' <summary>
        ''' XmlSerializer writes the enum by member name, not number. A numeric value matching no
        ''' member makes serialization throw InvalidOperationException, and an unknown name in XML
        ''' fails the same way on reading.
        ''' </summary>
        Private productTypeField As ProductTypes

        Private productCodeField As String

        ''' <summary>
        ''' ProductUnits follows the same name-based enum rules as ProductType. An unset field holds
        ''' the enum's zero value, whichever member that is.
        ''' </summary>
        Private productUnitField As ProductUnits

        ''' <summary>
        ''' Percent values are stored as given. Nothing clamps them to a 0 to 100 range or checks
        ''' their sum, so 46 and a mistaken 460 are both sent unchanged.
        ''' </summary>
        Private nPercentField As Double

        Private pPercentField As Double

        Private kPercentField As Double

        Private mgPercentField As Double

        ''' <summary>
        ''' Lime percent sits alongside the nutrient figures with the same rules: a Double, default
        ''' 0, no range check.
        ''' </summary>
        Private limePercentField As Double

        ''' <summary>
        ''' The wire element is named SulphurPerecent, spelled as the property is, while ProductDTO
        ''' uses SulphurPercent. Code copying a product between the two types must therefore map
        ''' this member by hand.
        ''' </summary>
        Private sulphurPerecentField As Double

        Public Property ProductName() As String
            Get
                Return Me.productNameField
            End Get
            Set
                Me.productNameField = value
            End Set
        End Property

        Public Property Manufacturer() As String
            Get
                Return Me.manufacturerField
            End Get
            Set
                Me.manufacturerField = value
            End Set
        End Property

        Public Property ProductType() As ProductTypes
            Get
                Return Me.productTypeField
            End Get
            Set
                Me.productTypeField = value
            End Set
        End Property

        Public Property ProductCode() As String
            Get
                Return Me.productCodeField
            End Get
            Set
                Me.productCodeField = value
            End Set
        End Property

        Public Property ProductUnit() As ProductUnits
            Get
                Return Me.productUnitField
            End Get
            Set
                Me.productUnitField = value
            End Set
        End Property

        Public Property NPercent() As Double
            Get
                Return Me.nPercentField
            End Get
            Set
                Me.nPercentField = value
            End Set
        End Property

        Public Property PPercent() As Double
            Get
                Return Me.pPercentField
            End Get
            Set
                Me.pPercentField = value
            End Set
        End Property

        Public Property KPercent() As Double
            Get
                Return Me.kPercentField
            End Get
            Set
                Me.kPercentField = value
            End Set
        End Property

        Public Property MgPercent() As Double
            Get
                Return Me.mgPercentField
            End Get
            Set
                Me.mgPercentField = value
            End Set
        End Property

        Public Property LimePercent() As Double
            Get
                Return Me.limePercentField
            End Get
            Set
                Me.limePercentField = value
            End Set
        End Property

        ''' <summary>
        ''' The property name is the element name, so its spelling must stay exactly as the service
        ''' expects for values to bind.
        ''' </summary>
        Public Property SulphurPerecent() As Double
            Get
                Return Me.sulphurPerecentField
            End Get
            Set
                Me.sulphurPerecentField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries edits to an existing job: the two ids select the record, and the other members are
    ''' recording details that can change. It has no products, job type, width or harvest values, so
    ''' those cannot be changed through this type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class UpdateJobInfoDTO

        ''' <summary>
        ''' Both ids are Long and default to 0, so an update built without setting them still
        ''' serializes, with 0 in these elements.
        ''' </summary>
        Private jobListIdField As Long

        Private jobInfoIdField As Long

        ''' <summary>
        ''' An unset Date holds Date.MinValue. XmlSerializer writes Dates as xs:dateTime: a Local
        ''' value carries the machine's UTC offset, a Utc value ends in Z and an Unspecified value
        ''' has no offset, so the caller's choice of Kind changes what the service receives.
        ''' </summary>
        Private startOfJobField As Date

        ''' <summary>
        ''' The end is not checked against the start, so an end earlier than StartOfJob is sent as
        ''' given.
        ''' </summary>
        Private endOfJobField As Date

        ''' <summary>
        ''' A Double with no unit fixed by this type; the value passes through unchanged and
        ''' defaults to 0.
        ''' </summary>
        Private areaCoveredField As Double

        Private operatorNameField As String

        Private vehicleField As String

        Private implementField As String

        Private growthStageField As String

        ''' <summary>
        ''' Single keeps about seven significant digits, so a reading of 12.3456789 comes back as
        ''' about 12.34568 after being stored here.
        ''' </summary>
        Private windSpeedField As Single

        ''' <summary>
        ''' An Integer with no range check, so 370 or -10 are sent as given; any normalising to a
        ''' compass range must happen before setting.
        ''' </summary>
        Private windDirectionField As Integer

        Private temperatureField As Single

        ''' <summary>
        ''' Humidity is a Single like temperature, with no limit applied, so values above 100 are
        ''' accepted.
        ''' </summary>
        Private humidityField As Single

        ''' <summary>
        ''' Free text. XmlSerializer escapes characters such as &lt; and &amp; on output and
        ''' restores them on input, so notes need no manual encoding.
        ''' </summary>
        Private notesField As String

        Public Property JobListId() As Long
            Get
                Return Me.jobListIdField
            End Get
            Set
                Me.jobListIdField = value
            End Set
        End Property

        Public Property JobInfoId() As Long
            Get
                Return Me.jobInfoIdField
            End Get
            Set
                Me.jobInfoIdField = value
            End Set
        End Property

        Public Property StartOfJob() As Date
            Get
                Return Me.startOfJobField
            End Get
            Set
                Me.startOfJobField = value
            End Set
        End Property

        Public Property EndOfJob() As Date
            Get
                Return Me.endOfJobField
            End Get
            Set
                Me.endOfJobField = value
            End Set
        End Property

        Public Property AreaCovered() As Double
            Get
                Return Me.areaCoveredField
            End Get
            Set
                Me.areaCoveredField = value
            End Set
        End Property

        Public Property OperatorName() As String
            Get
                Return Me.operatorNameField
            End Get
            Set
                Me.operatorNameField = value
            End Set
        End Property

        Public Property Vehicle() As String
            Get
                Return Me.vehicleField
            End Get
            Set
                Me.vehicleField = value
            End Set
        End Property

        Public Property Implement() As String
            Get
                Return Me.implementField
            End Get
            Set
                Me.implementField = value
            End Set
        End Property

        Public Property GrowthStage() As String
            Get
                Return Me.growthStageField
            End Get
            Set
                Me.growthStageField = value
            End Set
        End Property

        Public Property WindSpeed() As Single
            Get
                Return Me.windSpeedField
            End Get
            Set
                Me.windSpeedField = value
            End Set
        End Property

        Public Property WindDirection() As Integer
            Get
                Return Me.windDirectionField
            End Get
            Set
                Me.windDirectionField = value
            End Set
        End Property

        Public Property Temperature() As Single
            Get
                Return Me.temperatureField
            End Get
            Set
                Me.temperatureField = value
            End Set
        End Property

        Public Property Humidity() As Single
            Get
                Return Me.humidityField
            End Get
            Set
                Me.humidityField = value
            End Set
        End Property

        Public Property Notes() As String
            Get
                Return Me.notesField
            End Get
            Set
                Me.notesField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One product line attached to a new job, pointing at an existing product by ProductId. Rate,
    ''' Price and Total are independent Singles: nothing here computes Total, so with Rate 2.5 and
    ''' Price 12 an unset Total is still sent as 0 rather than 30.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class NewJobProductDTO

        ''' <summary>
        ''' Defaults to 0 when not set, and nothing here checks that the id refers to a real
        ''' product.
        ''' </summary>
        Private productIdField As Long

        ''' <summary>
        ''' Single precision applies to the money and rate figures too, so a price such as 0.1 is
        ''' stored as the nearest Single, slightly different from the decimal value.
        ''' </summary>
        Private rateField As Single

        Private priceField As Single

        Private totalField As Single

        ''' <summary>
        ''' Optional explanation text. It is omitted from the XML when left as Nothing.
        ''' </summary>
        Private reasonField As String

        Public Property ProductId() As Long
            Get
                Return Me.productIdField
            End Get
            Set
                Me.productIdField = value
            End Set
        End Property

        Public Property Rate() As Single
            Get
                Return Me.rateField
            End Get
            Set
                Me.rateField = value
            End Set
        End Property

        Public Property Price() As Single
            Get
                Return Me.priceField
            End Get
            Set
                Me.priceField = value
            End Set
        End Property

        Public Property Total() As Single
            Get
                Return Me.totalField
            End Get
            Set
                Me.totalField = value
            End Set
        End Property

        Public Property Reason() As String
            Get
                Return Me.reasonField
            End Get
            Set
                Me.reasonField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Payload for recording a new job, covering general details, weather, spraying, seeding and
    ''' harvest values in one flat shape, with product lines in Products. Every value-type member is
    ''' always written, even ones unrelated to the job's kind, as 0, False or Date.MinValue, because
    ''' none is nullable; only Nothing strings and a Nothing array are left out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class NewJobInfoDTO

        ''' <summary>
        ''' Status travels as a bare Integer here, written as a number. JobInfoDTO.JobStatus is the
        ''' JobStatusType enum, written by member name, so copying between the two types needs an
        ''' explicit conversion.
        ''' </summary>
        Private jobStatusField As Integer

        ''' <summary>
        ''' User id as Long, default 0. Nothing here ties it to OperatorName, which is free text.
        ''' </summary>
        Private userIdField As Long

        Private areaCoveredField As Double

        Private operatorNameField As String

        ''' <summary>
        ''' The job type is a numeric id here, whereas JobInfoDTO.JobType is the JobType enum, so
        ''' the two carry the job type in different forms.
        ''' </summary>
        Private jobTypeIdField As Long

        Private startOfJobField As Date

        Private endOfJobField As Date

        Private vehicleField As String

        Private implementField As String

        ''' <summary>
        ''' Width appears here but not in JobInfoDTO or UpdateJobInfoDTO, so a width sent on
        ''' creation cannot be read back or edited through those types.
        ''' </summary>
        Private widthField As Double

        ''' <summary>
        ''' Cost as a Single with no currency recorded; defaults to 0 when not set.
        ''' </summary>
        Private operationCostField As Single

        Private windSpeedField As Single

        Private windDirectionField As Integer

        Private temperatureField As Single

        Private humidityField As Single

        Private notesField As String

        ''' <summary>
        ''' Spray water volume, a Single that is sent as 0 for jobs that do not set it.
        ''' </summary>
        Private waterVolumeField As Single

        ''' <summary>
        ''' Uses the JobSprayQuality enum, written by member name, while JobInfoDTO.SprayQuality is
        ''' a plain Integer, so the two types send spray quality differently and copying needs a
        ''' conversion.
        ''' </summary>
        Private sprayQualityField As JobSprayQuality

        ''' <summary>
        ''' A Boolean defaulting to False, so a new job that never sets it is always sent as not
        ''' complete.
        ''' </summary>
        Private harvestCompleteField As Boolean

        ''' <summary>
        ''' Sub-type text. JobInfoDTO carries both JobSubType and SubJobType, and this value
        ''' corresponds by name only to the second.
        ''' </summary>
        Private subJobTypeField As String

        Private growthStageField As String

        Private seedReferenceField As String

        Private seedVarietyField As String

        ''' <summary>
        ''' Seeding and harvest figures are independent Singles; SeedTotal is not computed from
        ''' SeedRate, nor HarvestTotal from HarvestYield.
        ''' </summary>
        Private seedRateField As Single

        Private seedTotalField As Single

        Private harvestYieldField As Single

        Private harvestTotalField As Single

        ''' <summary>
        ''' Left as Nothing, the Products element is omitted entirely; a zero-length array sends an
        ''' empty element. The two may be read differently by the receiver.
        ''' </summary>
        Private productsField() As NewJobProductDTO

        Public Property JobStatus() As Integer
            Get
                Return Me.jobStatusField
            End Get
            Set
                Me.jobStatusField = value
            End Set
        End Property

        Public Property UserId() As Long
            Get
                Return Me.userIdField
            End Get
            Set
                Me.userIdField = value
            End Set
        End Property

        Public Property AreaCovered() As Double
            Get
                Return Me.areaCoveredField
            End Get
            Set
                Me.areaCoveredField = value
            End Set
        End Property

        Public Property OperatorName() As String
            Get
                Return Me.operatorNameField
            End Get
            Set
                Me.operatorNameField = value
            End Set
        End Property

        Public Property JobTypeId() As Long
            Get
                Return Me.jobTypeIdField
            End Get
            Set
                Me.jobTypeIdField = value
            End Set
        End Property

        Public Property StartOfJob() As Date
            Get
                Return Me.startOfJobField
            End Get
            Set
                Me.startOfJobField = value
            End Set
        End Property

        Public Property EndOfJob() As Date
            Get
                Return Me.endOfJobField
            End Get
            Set
                Me.endOfJobField = value
            End Set
        End Property

        Public Property Vehicle() As String
            Get
                Return Me.vehicleField
            End Get
            Set
                Me.vehicleField = value
            End Set
        End Property

        Public Property Implement() As String
            Get
                Return Me.implementField
            End Get
            Set
                Me.implementField = value
            End Set
        End Property

        Public Property Width() As Double
            Get
                Return Me.widthField
            End Get
            Set
                Me.widthField = value
            End Set
        End Property

        Public Property OperationCost() As Single
            Get
                Return Me.operationCostField
            End Get
            Set
                Me.operationCostField = value
            End Set
        End Property

        Public Property WindSpeed() As Single
            Get
                Return Me.windSpeedField
            End Get
            Set
                Me.windSpeedField = value
            End Set
        End Property

        Public Property WindDirection() As Integer
            Get
                Return Me.windDirectionField
            End Get
            Set
                Me.windDirectionField = value
            End Set
        End Property

        Public Property Temperature() As Single
            Get
                Return Me.temperatureField
            End Get
            Set
                Me.temperatureField = value
            End Set
        End Property

        Public Property Humidity() As Single
            Get
                Return Me.humidityField
            End Get
            Set
                Me.humidityField = value
            End Set
        End Property

        Public Property Notes() As String
            Get
                Return Me.notesField
            End Get
            Set
                Me.notesField = value
            End Set
        End Property

        Public Property WaterVolume() As Single
            Get
                Return Me.waterVolumeField
            End Get
            Set
                Me.waterVolumeField = value
            End Set
        End Property

        Public Property SprayQuality() As JobSprayQuality
            Get
                Return Me.sprayQualityField
            End Get
            Set
                Me.sprayQualityField = value
            End Set
        End Property

        Public Property HarvestComplete() As Boolean
            Get
                Return Me.harvestCompleteField
            End Get
            Set
                Me.harvestCompleteField = value
            End Set
        End Property

        Public Property SubJobType() As String
            Get
                Return Me.subJobTypeField
            End Get
            Set
                Me.subJobTypeField = value
            End Set
        End Property

        Public Property GrowthStage() As String
            Get
                Return Me.growthStageField
            End Get
            Set
                Me.growthStageField = value
            End Set
        End Property

        Public Property SeedReference() As String
            Get
                Return Me.seedReferenceField
            End Get
            Set
                Me.seedReferenceField = value
            End Set
        End Property

        Public Property SeedVariety() As String
            Get
                Return Me.seedVarietyField
            End Get
            Set
                Me.seedVarietyField = value
            End Set
        End Property

        Public Property SeedRate() As Single
            Get
                Return Me.seedRateField
            End Get
            Set
                Me.seedRateField = value
            End Set
        End Property

        Public Property SeedTotal() As Single
            Get
                Return Me.seedTotalField
            End Get
            Set
                Me.seedTotalField = value
            End Set
        End Property

        Public Property HarvestYield() As Single
            Get
                Return Me.harvestYieldField
            End Get
            Set
                Me.harvestYieldField = value
            End Set
        End Property

        Public Property HarvestTotal() As Single
            Get
                Return Me.harvestTotalField
            End Get
            Set
                Me.harvestTotalField = value
            End Set
        End Property

        ''' <summary>
        ''' Returns and stores the array by reference, like the other array properties, so the same
        ''' array object can be shared between instances.
        ''' </summary>
        Public Property Products() As NewJobProductDTO()
            Get
                Return Me.productsField
            End Get
            Set
                Me.productsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Farm edit payload keyed by FarmId. AddressSameAsCustomer is only a flag: the address members
    ''' are still serialized whatever its value, and nothing here clears them or copies them from
    ''' the customer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EditFarmDTO

        ''' <summary>
        ''' The key defaults to 0 when not set; the payload still serializes with that value.
        ''' </summary>
        Private farmIdField As Long

        Private farmNameField As String

        ''' <summary>
        ''' A Boolean with no Nullable wrapper, so an unset flag is sent as False rather than left
        ''' out.
        ''' </summary>
        Private addressSameAsCustomerField As Boolean

        Private address1Field As String

        Private address2Field As String

        Private cityField As String

        Private countyField As String

        Private countryField As String

        ''' <summary>
        ''' All address parts are free strings with no format check; a postcode in any notation is
        ''' sent as given.
        ''' </summary>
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
    ''' Customer edit payload keyed by CustomerId, grouped into company details, postal address and
    ''' one contact. A string left as Nothing is omitted from the XML, while any set string, even a
    ''' zero-length one, is written as an element, so the receiver may treat the two cases
    ''' differently.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class EditCustomerDTO

        Private customerIdField As Long

        Private companyNameField As String

        ''' <summary>
        ''' Telephone and email strings, for both company and contact, are stored without any format
        ''' check.
        ''' </summary>
        Private companyTelephoneField As String

        Private companyEmailField As String

        Private address1Field As String

        Private address2Field As String

        Private cityField As String

        Private countyField As String

        Private countryField As String

        Private postcodeField As String

        ''' <summary>
        ''' Contact members are separate from the company members, so setting one set does not fill
        ''' the other.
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
    ''' Lookup row for a soil type: a numeric key, a display name and an identifier string. The
    ''' lowercase pk prefix is part of the element name, so the property must keep that spelling to
    ''' bind.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class SoilType_RecordDef

        ''' <summary>
        ''' Long key defaulting to 0 when the element is missing.
        ''' </summary>
        Private pkSoilTypeIdField As Long

        Private soilTypeField As String

        ''' <summary>
        ''' The casing GUID in SoilTypeGUID differs from SoilTextureGuid in the sibling type. XML
        ''' names are case-sensitive, so each property must keep its own casing.
        ''' </summary>
        Private soilTypeGUIDField As String

        Public Property pkSoilTypeId() As Long
            Get
                Return Me.pkSoilTypeIdField
            End Get
            Set
                Me.pkSoilTypeIdField = value
            End Set
        End Property

        Public Property SoilType() As String
            Get
                Return Me.soilTypeField
            End Get
            Set
                Me.soilTypeField = value
            End Set
        End Property

        Public Property SoilTypeGUID() As String
            Get
                Return Me.soilTypeGUIDField
            End Get
            Set
                Me.soilTypeGUIDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Lookup row for a soil texture with the same three-part shape as SoilType_RecordDef: key,
    ''' display text and identifier text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class SoilTexture_RecordDef

        Private pkSoilTextureIdField As Long

        Private soilTextureField As String

        ''' <summary>
        ''' Identifier kept as text with no format check; it round-trips unchanged.
        ''' </summary>
        Private soilTextureGuidField As String

        Public Property pkSoilTextureId() As Long
            Get
                Return Me.pkSoilTextureIdField
            End Get
            Set
                Me.pkSoilTextureIdField = value
            End Set
        End Property

        Public Property SoilTexture() As String
            Get
                Return Me.soilTextureField
            End Get
            Set
                Me.soilTextureField = value
            End Set
        End Property

        Public Property SoilTextureGuid() As String
            Get
                Return Me.soilTextureGuidField
            End Get
            Set
                Me.soilTextureGuidField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Full product record: NewProductDTO's members plus ProductId and ProductStatus, declared in a
    ''' different order. XmlSerializer writes elements in declaration order, so reordering these
    ''' properties changes the element sequence sent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ProductDTO

        ''' <summary>
        ''' Product key, default 0. NewJobProductDTO.ProductId and JobProductDTO.ProductId refer to
        ''' this value by number.
        ''' </summary>
        Private productIdField As Long

        Private productNameField As String

        ''' <summary>
        ''' Status is an enum written by member name; an undefined numeric value makes serialization
        ''' throw InvalidOperationException.
        ''' </summary>
        Private productStatusField As ProductStatusTypes

        Private productCodeField As String

        Private productUnitField As ProductUnits

        Private manufacturerField As String

        Private productTypeField As ProductTypes

        Private nPercentField As Double

        Private pPercentField As Double

        Private kPercentField As Double

        Private mgPercentField As Double

        Private limePercentField As Double

        ''' <summary>
        ''' Spelled SulphurPercent here, unlike NewProductDTO, so the two types produce differently
        ''' named elements for the same figure.
        ''' </summary>
        Private sulphurPercentField As Double

        Public Property ProductId() As Long
            Get
                Return Me.productIdField
            End Get
            Set
                Me.productIdField = value
            End Set
        End Property

        Public Property ProductName() As String
            Get
                Return Me.productNameField
            End Get
            Set
                Me.productNameField = value
            End Set
        End Property

        Public Property ProductStatus() As ProductStatusTypes
            Get
                Return Me.productStatusField
            End Get
            Set
                Me.productStatusField = value
            End Set
        End Property

        Public Property ProductCode() As String
            Get
                Return Me.productCodeField
            End Get
            Set
                Me.productCodeField = value
            End Set
        End Property

        Public Property ProductUnit() As ProductUnits
            Get
                Return Me.productUnitField
            End Get
            Set
                Me.productUnitField = value
            End Set
        End Property

        Public Property Manufacturer() As String
            Get
                Return Me.manufacturerField
            End Get
            Set
                Me.manufacturerField = value
            End Set
        End Property

        Public Property ProductType() As ProductTypes
            Get
                Return Me.productTypeField
            End Get
            Set
                Me.productTypeField = value
            End Set
        End Property

        Public Property NPercent() As Double
            Get
                Return Me.nPercentField
            End Get
            Set
                Me.nPercentField = value
            End Set
        End Property

        Public Property PPercent() As Double
            Get
                Return Me.pPercentField
            End Get
            Set
                Me.pPercentField = value
            End Set
        End Property

        Public Property KPercent() As Double
            Get
                Return Me.kPercentField
            End Get
            Set
                Me.kPercentField = value
            End Set
        End Property

        Public Property MgPercent() As Double
            Get
                Return Me.mgPercentField
            End Get
            Set
                Me.mgPercentField = value
            End Set
        End Property

        Public Property LimePercent() As Double
            Get
                Return Me.limePercentField
            End Get
            Set
                Me.limePercentField = value
            End Set
        End Property

        Public Property SulphurPercent() As Double
            Get
                Return Me.sulphurPercentField
            End Get
            Set
                Me.sulphurPercentField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A product line as stored on an existing job. It adds JobProductId for the line and Name for
    ''' display to the members of NewJobProductDTO; Rate, Price and Total still stay independent,
    ''' with nothing recomputing Total.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class JobProductDTO

        ''' <summary>
        ''' Line key, separate from ProductId, which identifies the product the line uses.
        ''' </summary>
        Private jobProductIdField As Long

        Private productIdField As Long

        ''' <summary>
        ''' Name text travels with the line, so a consumer can show it without a product lookup;
        ''' nothing checks it against the product's own name.
        ''' </summary>
        Private nameField As String

        Private rateField As Single

        Private priceField As Single

        Private totalField As Single

        Private reasonField As String

        Public Property JobProductId() As Long
            Get
                Return Me.jobProductIdField
            End Get
            Set
                Me.jobProductIdField = value
            End Set
        End Property

        Public Property ProductId() As Long
            Get
                Return Me.productIdField
            End Get
            Set
                Me.productIdField = value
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

        Public Property Rate() As Single
            Get
                Return Me.rateField
            End Get
            Set
                Me.rateField = value
            End Set
        End Property

        Public Property Price() As Single
            Get
                Return Me.priceField
            End Get
            Set
                Me.priceField = value
            End Set
        End Property

        Public Property Total() As Single
            Get
                Return Me.totalField
            End Get
            Set
                Me.totalField = value
            End Set
        End Property

        Public Property Reason() As String
            Get
                Return Me.reasonField
            End Get
            Set
                Me.reasonField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Full job record. The XmlInclude attribute registers JobByFarmDTO, so a property or array
    ''' typed as JobInfoDTO can hold that subclass; it is written with an xsi:type attribute and
    ''' read back as the derived type. Without the registration, serializing a JobByFarmDTO through
    ''' a JobInfoDTO slot throws InvalidOperationException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(JobByFarmDTO))>  _
    Public Class JobInfoDTO

        Private jobListIdField As Long

        Private jobInfoIdField As Long

        Private areaCoveredField As Double

        ''' <summary>
        ''' The status enum is written by member name, unlike the Integer JobStatus in
        ''' NewJobInfoDTO.
        ''' </summary>
        Private jobStatusField As JobStatusType

        Private userIdField As Long

        ''' <summary>
        ''' The only nullable member in these types, so an unknown coverage can be told apart from 0
        ''' percent.
        ''' </summary>
        Private percentCoveredField As System.Nullable(Of Integer)

        ''' <summary>
        ''' Source enum, written by name. An unset field holds the enum's zero value.
        ''' </summary>
        Private sourceField As JobSourceType

        ''' <summary>
        ''' Links the job to a cropping record by number; nothing here checks that the record
        ''' exists.
        ''' </summary>
        Private croppingFieldIdField As Long

        Private operatorNameField As String

        Private jobTypeField As JobType

        ''' <summary>
        ''' JobSubType and SubJobType further down are two separate elements; setting one never
        ''' fills the other, so readers must pick the one the service populates.
        ''' </summary>
        Private jobSubTypeField As String

        Private startOfJobField As Date

        Private endOfJobField As Date

        Private vehicleField As String

        Private implementField As String

        Private operationCostField As Single

        Private windSpeedField As Single

        Private windDirectionField As Integer

        Private temperatureField As Single

        Private humidityField As Single

        Private notesField As String

        Private waterVolumeField As Single

        ''' <summary>
        ''' SprayQuality is a bare Integer here, so any number is accepted and sent, with no enum
        ''' check as in NewJobInfoDTO.
        ''' </summary>
        Private sprayQualityField As Integer

        Private harvestCompleteField As Boolean

        Private subJobTypeField As String

        Private growthStageField As String

        Private seedReferenceField As String

        Private seedVarietyField As String

        Private seedRateField As Single

        Private seedTotalField As Single

        Private harvestYieldField As Single

        Private harvestTotalField As Single

        ''' <summary>
        ''' Product lines of the job; Nothing when the reply carries no Products element, so check
        ''' before iterating.
        ''' </summary>
        Private productsField() As JobProductDTO

        Public Property JobListId() As Long
            Get
                Return Me.jobListIdField
            End Get
            Set
                Me.jobListIdField = value
            End Set
        End Property

        Public Property JobInfoId() As Long
            Get
                Return Me.jobInfoIdField
            End Get
            Set
                Me.jobInfoIdField = value
            End Set
        End Property

        Public Property AreaCovered() As Double
            Get
                Return Me.areaCoveredField
            End Get
            Set
                Me.areaCoveredField = value
            End Set
        End Property

        Public Property JobStatus() As JobStatusType
            Get
                Return Me.jobStatusField
            End Get
            Set
                Me.jobStatusField = value
            End Set
        End Property

        Public Property UserId() As Long
            Get
                Return Me.userIdField
            End Get
            Set
                Me.userIdField = value
            End Set
        End Property

        ''' <summary>
        ''' With IsNullable, a Nothing value goes out as an element marked xsi:nil="true" rather
        ''' than being dropped, and such an element reads back as Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Property PercentCovered() As System.Nullable(Of Integer)
            Get
                ' Callers should test HasValue before reading Value, since reading Value on an
                ' empty Nullable throws InvalidOperationException.
                Return Me.percentCoveredField
            End Get
            Set
                ' Assigning an Integer wraps it automatically; assigning Nothing clears the value
                ' back to unknown.
                Me.percentCoveredField = value
            End Set
        End Property

        Public Property Source() As JobSourceType
            Get
                Return Me.sourceField
            End Get
            Set
                Me.sourceField = value
            End Set
        End Property

        Public Property CroppingFieldId() As Long
            Get
                Return Me.croppingFieldIdField
            End Get
            Set
                Me.croppingFieldIdField = value
            End Set
        End Property

        Public Property OperatorName() As String
            Get
                Return Me.operatorNameField
            End Get
            Set
                Me.operatorNameField = value
            End Set
        End Property

        Public Property JobType() As JobType
            Get
                Return Me.jobTypeField
            End Get
            Set
                Me.jobTypeField = value
            End Set
        End Property

        Public Property JobSubType() As String
            Get
                Return Me.jobSubTypeField
            End Get
            Set
                Me.jobSubTypeField = value
            End Set
        End Property

        Public Property StartOfJob() As Date
            Get
                Return Me.startOfJobField
            End Get
            Set
                Me.startOfJobField = value
            End Set
        End Property

        Public Property EndOfJob() As Date
            Get
                Return Me.endOfJobField
            End Get
            Set
                Me.endOfJobField = value
            End Set
        End Property

        Public Property Vehicle() As String
            Get
                Return Me.vehicleField
            End Get
            Set
                Me.vehicleField = value
            End Set
        End Property

        Public Property Implement() As String
            Get
                Return Me.implementField
            End Get
            Set
                Me.implementField = value
            End Set
        End Property

        Public Property OperationCost() As Single
            Get
                Return Me.operationCostField
            End Get
            Set
                Me.operationCostField = value
            End Set
        End Property

        Public Property WindSpeed() As Single
            Get
                Return Me.windSpeedField
            End Get
            Set
                Me.windSpeedField = value
            End Set
        End Property

        Public Property WindDirection() As Integer
            Get
                Return Me.windDirectionField
            End Get
            Set
                Me.windDirectionField = value
            End Set
        End Property

        Public Property Temperature() As Single
            Get
                Return Me.temperatureField
            End Get
            Set
                Me.temperatureField = value
            End Set
        End Property

        Public Property Humidity() As Single
            Get
                Return Me.humidityField
            End Get
            Set
                Me.humidityField = value
            End Set
        End Property

        Public Property Notes() As String
            Get
                Return Me.notesField
            End Get
            Set
                Me.notesField = value
            End Set
        End Property

        Public Property WaterVolume() As Single
            Get
                Return Me.waterVolumeField
            End Get
            Set
                Me.waterVolumeField = value
            End Set
        End Property

        Public Property SprayQuality() As Integer
            Get
                Return Me.sprayQualityField
            End Get
            Set
                Me.sprayQualityField = value
            End Set
        End Property

        Public Property HarvestComplete() As Boolean
            Get
                Return Me.harvestCompleteField
            End Get
            Set
                Me.harvestCompleteField = value
            End Set
        End Property

        Public Property SubJobType() As String
            Get
                Return Me.subJobTypeField
            End Get
            Set
                Me.subJobTypeField = value
            End Set
        End Property

        Public Property GrowthStage() As String
            Get
                Return Me.growthStageField
            End Get
            Set
                Me.growthStageField = value
            End Set
        End Property

        Public Property SeedReference() As String
            Get
                Return Me.seedReferenceField
            End Get
            Set
                Me.seedReferenceField = value
            End Set
        End Property

        Public Property SeedVariety() As String
            Get
                Return Me.seedVarietyField
            End Get
            Set
                Me.seedVarietyField = value
            End Set
        End Property

        Public Property SeedRate() As Single
            Get
                Return Me.seedRateField
            End Get
            Set
                Me.seedRateField = value
            End Set
        End Property

        Public Property SeedTotal() As Single
            Get
                Return Me.seedTotalField
            End Get
            Set
                Me.seedTotalField = value
            End Set
        End Property

        Public Property HarvestYield() As Single
            Get
                Return Me.harvestYieldField
            End Get
            Set
                Me.harvestYieldField = value
            End Set
        End Property

        Public Property HarvestTotal() As Single
            Get
                Return Me.harvestTotalField
            End Get
            Set
                Me.harvestTotalField = value
            End Set
        End Property

        Public Property Products() As JobProductDTO()
            Get
                Return Me.productsField
            End Get
            Set
                Me.productsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Job record extended with the field and crop it belongs to. The inherited JobInfoDTO members
    ''' serialize first, then these four, and the type name goes in xsi:type whenever the instance
    ''' is sent through a JobInfoDTO slot.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class JobByFarmDTO
        Inherits JobInfoDTO

        ''' <summary>
        ''' Numeric field id, distinct from the inherited CroppingFieldId; nothing here keeps the
        ''' two consistent.
        ''' </summary>
        Private fieldIdField As Long

        Private fieldNameField As String

        ''' <summary>
        ''' Suffix is free text shown with the field name; nothing here combines the two strings.
        ''' </summary>
        Private suffixField As String

        Private cropNameField As String

        Public Property FieldId() As Long
            Get
                Return Me.fieldIdField
            End Get
            Set
                Me.fieldIdField = value
            End Set
        End Property

        Public Property FieldName() As String
            Get
                Return Me.fieldNameField
            End Get
            Set
                Me.fieldNameField = value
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

        Public Property CropName() As String
            Get
                Return Me.cropNameField
            End Get
            Set
                Me.cropNameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Two separate area figures for one field, one from a hand-drawn boundary and one from GPS.
    ''' Both default to 0, and nothing here relates or compares them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FieldSizeDTO

        Private handdrawnSizeField As Double

        ''' <summary>
        ''' The property GPSSize sets the element name, not this field name; the field name matters
        ''' only to runtime serialization through the Serializable attribute.
        ''' </summary>
        Private gPSSizeField As Double

        Public Property HanddrawnSize() As Double
            Get
                Return Me.handdrawnSizeField
            End Get
            Set
                Me.handdrawnSizeField = value
            End Set
        End Property

        Public Property GPSSize() As Double
            Get
                Return Me.gPSSizeField
            End Get
            Set
                Me.gPSSizeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Three identifier strings locating a field within its farm and customer. All are text, so
    ''' neither format nor consistency between them is checked here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class FieldGuidDTO

        Private customerGuidField As String

        Private farmGuidField As String

        Private fieldGuidField As String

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

        Public Property FieldGuid() As String
            Get
                Return Me.fieldGuidField
            End Get
            Set
                Me.fieldGuidField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Field summary with both the numeric FieldId and the FieldGuid text, plus an ExternalId
    ''' string. The three are independent; none is derived from another here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class ViewFieldDTO

        Private fieldIdField As Long

        Private fieldNameField As String

        Private fieldGuidField As String

        ''' <summary>
        ''' External id is plain text and may be Nothing when the reply omits it, so consumers
        ''' should not assume it is set.
        ''' </summary>
        Private externalIdField As String

        Public Property FieldId() As Long
            Get
                Return Me.fieldIdField
            End Get
            Set
                Me.fieldIdField = value
            End Set
        End Property

        Public Property FieldName() As String
            Get
                Return Me.fieldNameField
            End Get
            Set
                Me.fieldNameField = value
            End Set
        End Property

        Public Property FieldGuid() As String
            Get
                Return Me.fieldGuidField
            End Get
            Set
                Me.fieldGuidField = value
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
    End Class
End Namespace
