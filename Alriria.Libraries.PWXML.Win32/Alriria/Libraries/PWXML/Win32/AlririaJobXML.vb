Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.PWXML.Win32

''' <summary>
''' The root of a job file: alririaJobXML, with the writer's creator and version, holding jobs.
''' </summary>
<XmlRoot("alririaJobXML")> _
Public Class AlririaJobXML

    ''' <summary>
    ''' Holds the single jobs element. The constructor fills it, so a new root is never without it.
    ''' </summary>
    Private jobsField As AlririaJobXMLJobs

    Private creatorField As String

    Private versionField As String

    Public Sub New()
        ' Because AlririaJobXMLJobs also creates its list, a new AlririaJobXML() accepts
        ' jobs.job.Add(...) straight away, with no Nothing checks.
        Me.jobsField = New AlririaJobXMLJobs
    End Sub

    ''' <summary>
    ''' A serializer for job files. The untyped record lists get their element names here:
    ''' records holds point, pointValues, contourMap, polyLine and vrtPolygons; a polyLine's
    ''' points hold point.
    ''' </summary>
    Public Shared Function CreateSerializer() As XmlSerializer
        ' The member names below are given as text, so each must match a property name on the type
        ' it is paired with.
        Dim xmlOverrides As New XmlAttributeOverrides
        Dim recordItems As New XmlAttributes
        ' Each pair ties an element name to a class. When reading, the element name decides which
        ' class is created. When writing, the object's class decides the element name.
        recordItems.XmlElements.Add(New XmlElementAttribute("point", GetType(AlririaJobXMLJobsJobRecordsPoint)))
        recordItems.XmlElements.Add(New XmlElementAttribute("pointValues", GetType(AlririaJobXMLJobsJobRecordsPointValues)))
        recordItems.XmlElements.Add(New XmlElementAttribute("contourMap", GetType(AlririaJobXMLJobsJobRecordsContourMap)))
        recordItems.XmlElements.Add(New XmlElementAttribute("polyLine", GetType(AlririaJobXMLJobsJobRecordsPolyLine)))
        recordItems.XmlElements.Add(New XmlElementAttribute("vrtPolygons", GetType(AlririaJobXMLJobsJobRecordsVrtPolygons)))
        xmlOverrides.Add(GetType(AlririaJobXMLJobsJobRecords), "Items", recordItems)
        Dim lineItems As New XmlAttributes
        ' The name point is reused here with a different class. This works because overrides apply
        ' per owning type, so polyLine points and record-level points stay apart.
        lineItems.XmlElements.Add(New XmlElementAttribute("point", GetType(AlririaJobXMLJobsJobRecordsPolyLinePointsPoint)))
        xmlOverrides.Add(GetType(AlririaJobXMLJobsJobRecordsPolyLinePoints), "Items", lineItems)
        ' Each AddArray call writes that list member as a wrapper element holding one child per
        ' entry, such as a vehiclelist element wrapping item elements.
        AddArray(xmlOverrides, GetType(AlririaJobXMLJobsJobVehicle), "vehiclelist", "item")
        AddArray(xmlOverrides, GetType(AlririaJobXMLJobsJobOperator), "operatorlist", "item")
        AddArray(xmlOverrides, GetType(AlririaJobXMLJobsJobFormFormItem), "items", "itemName")
        AddArray(xmlOverrides, GetType(AlririaJobXMLJobsJobRecordsContourMapPolygon), "points", "point")
        ' A vrtPolygon type has two overridden lists, points and vrtRates, each with its own item
        ' element name.
        AddArray(xmlOverrides, GetType(AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygon), "points", "point")
        AddArray(xmlOverrides, GetType(AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygon), "vrtRates", "rate")
        ' Each call builds a new serializer. The framework does not share serializers built with
        ' overrides between calls.
        Return New XmlSerializer(GetType(AlririaJobXML), xmlOverrides)
    End Function

    ''' <summary>
    ''' For each call, the wrapper element takes the member's own name.
    ''' </summary>
    Private Shared Sub AddArray(ByVal xmlOverrides As XmlAttributeOverrides, ByVal owner As Type, ByVal member As String, ByVal itemName As String)
        Dim attributes As New XmlAttributes
        attributes.XmlArray = New XmlArrayAttribute(member)
        ' With IsNullable False, Nothing entries in the list are left out instead of being written
        ' as nil elements.
        attributes.XmlArrayItems.Add(New XmlArrayItemAttribute(itemName) With {.IsNullable = False})
        xmlOverrides.Add(owner, member, attributes)
    End Sub

    Public Property jobs() As AlririaJobXMLJobs
        Get
            Return Me.jobsField
        End Get
        Set(ByVal value As AlririaJobXMLJobs)
            Me.jobsField = value
        End Set
    End Property

    ''' <summary>
    ''' Written as an attribute on the root element. A Nothing value leaves the attribute out.
    ''' </summary>
    <XmlAttribute()> _
    Public Property creator() As String
        Get
            Return Me.creatorField
        End Get
        Set(ByVal value As String)
            Me.creatorField = value
        End Set
    End Property

    <XmlAttribute()> _
    Public Property version() As String
        Get
            Return Me.versionField
        End Get
        Set(ByVal value As String)
            Me.versionField = value
        End Set
    End Property
End Class

''' <summary>
''' The job elements of a file (one per file as PWXML writes it).
''' </summary>
Public Class AlririaJobXMLJobs

    Private jobField As List(Of AlririaJobXMLJobsJob)

    Public Sub New()
        ' Each entry is written as a job element directly inside jobs, with no further wrapper. An
        ' empty list writes no job elements.
        Me.jobField = New List(Of AlririaJobXMLJobsJob)
    End Sub

    <XmlElement("job")> _
    Public Property job() As List(Of AlririaJobXMLJobsJob)
        Get
            Return Me.jobField
        End Get
        Set(ByVal value As List(Of AlririaJobXMLJobsJob))
            Me.jobField = value
        End Set
    End Property
End Class

''' <summary>
''' One job: who and where (customer, site = farm, area = field, partarea), with what (vehicle,
''' implement, operator, operation type, products, features), its form and note results, pages,
''' the header values and the recorded data.
''' </summary>
Public Class AlririaJobXMLJobsJob

    ''' <summary>
    ''' Only these four members are created. The other object and list members stay Nothing, and the
    ''' serializer leaves out Nothing members, so those elements appear only once they are set.
    ''' </summary>
    Public Sub New()
        Me.customer = New AlririaJobXMLJobsJobCustomer
        Me.site = New AlririaJobXMLJobsJobSite
        Me.area = New AlririaJobXMLJobsJobArea
        Me.records = New AlririaJobXMLJobsJobRecords
    End Sub

    Public Property customer() As AlririaJobXMLJobsJobCustomer
    Public Property site() As AlririaJobXMLJobsJobSite
    Public Property area() As AlririaJobXMLJobsJobArea
    Public Property partarea() As AlririaJobXMLJobsJobPartarea
    Public Property siteGroup() As AlririaJobXMLJobsJobSiteGroup2
    Public Property vehicle() As AlririaJobXMLJobsJobVehicle
    Public Property implement() As AlririaJobXMLJobsJobImplement
    ''' <summary>
    ''' Operator is a reserved word in Visual Basic, so the property has another name and XmlElement
    ''' maps it back to the element name operator.
    ''' </summary>
    <XmlElement("operator")> _
    Public Property jobOperator() As AlririaJobXMLJobsJobOperator
    Public Property operationType() As AlririaJobXMLJobsJobOperationType
    ''' <summary>
    ''' Like noteResult, page and point below, each entry becomes a repeated element directly under
    ''' job, with no wrapper.
    ''' </summary>
    <XmlElement("product")> _
    Public Property product() As List(Of AlririaJobXMLJobsJobProduct)
    Public Property features() As AlririaJobXMLJobsJobFeatures
    Public Property form() As AlririaJobXMLJobsJobForm
    <XmlElement("noteResult")> _
    Public Property noteResult() As List(Of AlririaJobXMLJobsJobNoteResult)
    <XmlElement("page")> _
    Public Property page() As List(Of AlririaJobXMLJobsJobPage)
    <XmlElement("point")> _
    Public Property point() As List(Of AlririaJobXMLJobsJobPoint)
    ''' <summary>
    ''' Plain properties are written as child elements named after the property. The Double members
    ''' are value types, so they are always written, as 0 when unset.
    ''' </summary>
    Public Property opSubtypeId() As String
    Public Property jobId() As String
    Public Property startOfJob() As String
    Public Property endOfJob() As String
    Public Property jobSizeHa() As Double
    Public Property jobLengthM() As Double
    Public Property units() As String
    Public Property country() As String
    Public Property crop() As String
    Public Property minX() As Double
    Public Property minY() As Double
    Public Property maxX() As Double
    Public Property maxY() As Double
    Public Property records() As AlririaJobXMLJobsJobRecords
End Class

End Namespace
