' Maps the records section of a job to objects for XmlSerializer. Records keeps one mixed list in
' which the element name picks the class: point, pointValues, contourMap, polyLine or vrtPolygons.
' Contour maps and vrt polygon sets hold polygons of coordinate points, point values pair a
' coordinate with free-form value elements, and poly lines hold track points whose altitude, speed
' and implement status are written only when their Specified flags are True. Each constructor
' creates its child lists and objects, so a new graph can be filled without null checks.
Imports System.Xml.Serialization

Namespace Global.Alriria.Libraries.PWXML.Win32

''' <summary>
''' Top-level container for recorded shapes; entries are appended to Items in the order their
''' elements are read, so different shape kinds can be interleaved.
''' </summary>
Public Class AlririaJobXMLJobsJobRecords

    Private itemsField As List(Of Object)

    Public Sub New()
        ' Created here so shapes can be added at once; an empty or Nothing list writes no record
        ' elements at all.
        Me.itemsField = New List(Of Object)
    End Sub

    ''' <summary>
    ''' Each element name is bound to one class, so reading a polyLine element adds an
    ''' AlririaJobXMLJobsJobRecordsPolyLine to the list. Writing requires every entry to be one of
    ''' these five types, and an entry of any other type makes serialization throw. Elements with
    ''' names not listed here are not added to Items.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("point", GetType(AlririaJobXMLJobsJobRecordsPoint)), _
     System.Xml.Serialization.XmlElementAttribute("pointValues", GetType(AlririaJobXMLJobsJobRecordsPointValues)), _
     System.Xml.Serialization.XmlElementAttribute("contourMap", GetType(AlririaJobXMLJobsJobRecordsContourMap)), _
     System.Xml.Serialization.XmlElementAttribute("polyLine", GetType(AlririaJobXMLJobsJobRecordsPolyLine)), _
     System.Xml.Serialization.XmlElementAttribute("vrtPolygons", GetType(AlririaJobXMLJobsJobRecordsVrtPolygons))> _
    Public Property Items() As List(Of Object)
        Get
            Return Me.itemsField
        End Get
        Set(ByVal value As List(Of Object))
            Me.itemsField = value
        End Set
    End Property
End Class

''' <summary>
''' Groups the polygons of one contour map; each polygon is a repeated polygon element directly
''' under contourMap, with no wrapper.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsContourMap

    Private polygonField As List(Of AlririaJobXMLJobsJobRecordsContourMapPolygon)

    Public Sub New()
        ' Created up front so polygons can be appended; with an empty list the contourMap element
        ' is still written, but with no children.
        Me.polygonField = New List(Of AlririaJobXMLJobsJobRecordsContourMapPolygon)
    End Sub

    <System.Xml.Serialization.XmlElementAttribute("polygon")> _
    Public Property polygon() As List(Of AlririaJobXMLJobsJobRecordsContourMapPolygon)
        Get
            Return Me.polygonField
        End Get
        Set(ByVal value As List(Of AlririaJobXMLJobsJobRecordsContourMapPolygon))
            Me.polygonField = value
        End Set
    End Property
End Class

''' <summary>
''' One contour polygon: an ordered list of points, a block of arbitrary value elements and a colour
''' string.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsContourMapPolygon

    Private pointsField As List(Of AlririaJobXMLJobsJobRecordsContourMapPolygonPoint)

    Private valuesField As AlririaJobXMLJobsJobRecordsContourMapPolygonValues

    Private colourField As String

    Public Sub New()
        ' Both children exist from construction, so values.Any and points can be used at once;
        ' assigning Nothing to values drops the values element from the output.
        Me.valuesField = New AlririaJobXMLJobsJobRecordsContourMapPolygonValues
        Me.pointsField = New List(Of AlririaJobXMLJobsJobRecordsContourMapPolygonPoint)
    End Sub

    ''' <summary>
    ''' Points sit inside a points wrapper as point elements, so the list order is the vertex order
    ''' read from or written to the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayAttribute(), _
     System.Xml.Serialization.XmlArrayItemAttribute("point", IsNullable:=False)> _
    Public Property points() As List(Of AlririaJobXMLJobsJobRecordsContourMapPolygonPoint)
        Get
            Return Me.pointsField
        End Get
        Set(ByVal value As List(Of AlririaJobXMLJobsJobRecordsContourMapPolygonPoint))
            Me.pointsField = value
        End Set
    End Property

    Public Property values() As AlririaJobXMLJobsJobRecordsContourMapPolygonValues
        Get
            Return Me.valuesField
        End Get
        Set(ByVal value As AlririaJobXMLJobsJobRecordsContourMapPolygonValues)
            Me.valuesField = value
        End Set
    End Property

    ''' <summary>
    ''' colour is not parsed, so whatever format the XML carries passes through unchanged.
    ''' </summary>
    Public Property colour() As String
        Get
            Return Me.colourField
        End Get
        Set(ByVal value As String)
            Me.colourField = value
        End Set
    End Property
End Class

''' <summary>
''' A bare vertex holding longitude and latitude as invariant-format doubles, with no id.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsContourMapPolygonPoint

    Private longitudeField As Double

    Private latitudeField As Double

    Public Property longitude() As Double
        Get
            Return Me.longitudeField
        End Get
        Set(ByVal value As Double)
            Me.longitudeField = value
        End Set
    End Property

    Public Property latitude() As Double
        Get
            Return Me.latitudeField
        End Get
        Set(ByVal value As Double)
            Me.latitudeField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds contour values of unknown shape: each child element of values is kept as an XmlElement, so
''' its name and content are written back after a read.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsContourMapPolygonValues

    Private anyField As List(Of System.Xml.XmlElement)

    Public Sub New()
        Me.anyField = New List(Of System.Xml.XmlElement)
    End Sub

    ''' <summary>
    ''' Because this member sets Order, any other serialized member added to this class must also
    ''' get an Order, or XmlSerializer rejects the type.
    ''' </summary>
    <System.Xml.Serialization.XmlAnyElementAttribute(Order:=0)> _
    Public Property Any() As List(Of System.Xml.XmlElement)
        Get
            Return Me.anyField
        End Get
        Set(ByVal value As List(Of System.Xml.XmlElement))
            Me.anyField = value
        End Set
    End Property
End Class

''' <summary>
''' A labelled point record with its own id; completed and timeStamp stay raw strings, so no date or
''' Boolean parsing happens here and callers must interpret them.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsPoint

    Private longitudeField As Double

    Private latitudeField As Double

    Private labelField As String

    Private completedField As String

    Private idField As String

    Private timeStampField As String

    Public Property longitude() As Double
        Get
            Return Me.longitudeField
        End Get
        Set(ByVal value As Double)
            Me.longitudeField = value
        End Set
    End Property

    Public Property latitude() As Double
        Get
            Return Me.latitudeField
        End Get
        Set(ByVal value As Double)
            Me.latitudeField = value
        End Set
    End Property

    Public Property label() As String
        Get
            Return Me.labelField
        End Get
        Set(ByVal value As String)
            Me.labelField = value
        End Set
    End Property

    Public Property completed() As String
        Get
            Return Me.completedField
        End Get
        Set(ByVal value As String)
            Me.completedField = value
        End Set
    End Property

    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    Public Property timeStamp() As String
        Get
            Return Me.timeStampField
        End Get
        Set(ByVal value As String)
            Me.timeStampField = value
        End Set
    End Property
End Class

''' <summary>
''' Wraps a list of coordinate-and-values pairs, written as repeated pointValue elements directly
''' under pointValues.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsPointValues

    Private pointValueField As List(Of AlririaJobXMLJobsJobRecordsPointValuesPointValue)

    Public Sub New()
        ' Empty from construction; with no entries the pointValues element is still written, but
        ' it holds nothing.
        Me.pointValueField = New List(Of AlririaJobXMLJobsJobRecordsPointValuesPointValue)
    End Sub

    <System.Xml.Serialization.XmlElementAttribute("pointValue")> _
    Public Property pointValue() As List(Of AlririaJobXMLJobsJobRecordsPointValuesPointValue)
        Get
            Return Me.pointValueField
        End Get
        Set(ByVal value As List(Of AlririaJobXMLJobsJobRecordsPointValuesPointValue))
            Me.pointValueField = value
        End Set
    End Property
End Class

''' <summary>
''' Pairs one coordinate with an open set of value elements, using the same catch-all approach as
''' the contour polygon values.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsPointValuesPointValue

    Private pointField As AlririaJobXMLJobsJobRecordsPointValuesPointValuePoint

    Private valuesField As AlririaJobXMLJobsJobRecordsPointValuesPointValueValues

    Public Sub New()
        ' Both parts are built here, so point and values are non-null on a new object; setting
        ' either one to Nothing omits that element when writing.
        Me.valuesField = New AlririaJobXMLJobsJobRecordsPointValuesPointValueValues
        Me.pointField = New AlririaJobXMLJobsJobRecordsPointValuesPointValuePoint
    End Sub

    Public Property point() As AlririaJobXMLJobsJobRecordsPointValuesPointValuePoint
        Get
            Return Me.pointField
        End Get
        Set(ByVal value As AlririaJobXMLJobsJobRecordsPointValuesPointValuePoint)
            Me.pointField = value
        End Set
    End Property

    Public Property values() As AlririaJobXMLJobsJobRecordsPointValuesPointValueValues
        Get
            Return Me.valuesField
        End Get
        Set(ByVal value As AlririaJobXMLJobsJobRecordsPointValuesPointValueValues)
            Me.valuesField = value
        End Set
    End Property
End Class

''' <summary>
''' Coordinate for a point value: two invariant-format doubles that stay 0 when the XML omits them.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsPointValuesPointValuePoint

    Private longitudeField As Double

    Private latitudeField As Double

    Public Property longitude() As Double
        Get
            Return Me.longitudeField
        End Get
        Set(ByVal value As Double)
            Me.longitudeField = value
        End Set
    End Property

    Public Property latitude() As Double
        Get
            Return Me.latitudeField
        End Get
        Set(ByVal value As Double)
            Me.latitudeField = value
        End Set
    End Property
End Class

''' <summary>
''' Every child element of values is collected in document order as an XmlElement; an empty list
''' writes an empty values element.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsPointValuesPointValueValues

    Private anyField As List(Of System.Xml.XmlElement)

    Public Sub New()
        Me.anyField = New List(Of System.Xml.XmlElement)
    End Sub

    ''' <summary>
    ''' As in the contour values class, Order here forces an Order on any member added later.
    ''' </summary>
    <System.Xml.Serialization.XmlAnyElementAttribute(Order:=0)> _
    Public Property Any() As List(Of System.Xml.XmlElement)
        Get
            Return Me.anyField
        End Get
        Set(ByVal value As List(Of System.Xml.XmlElement))
            Me.anyField = value
        End Set
    End Property
End Class

''' <summary>
''' A recorded line with an optional width, an island string, a section byte, an id and a points
''' block that holds the track.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsPolyLine

    Private widthField As Decimal

    ''' <summary>
    ''' Companion flag for width: XmlSerializer writes width only when this is True and sets it True
    ''' when it reads a width element, so setting width alone leaves width out of the output.
    ''' </summary>
    Private widthFieldSpecified As Boolean

    ''' <summary>
    ''' island stays raw text, with no set of values enforced here.
    ''' </summary>
    Private islandField As String

    Private pointsField As AlririaJobXMLJobsJobRecordsPolyLinePoints

    ''' <summary>
    ''' sectionId must fit a Byte, 0 to 255; any other value makes reading fail.
    ''' </summary>
    Private sectionIdField As Byte

    Private idField As String

    Public Sub New()
        ' The points block is created here, so track points can be added through points.Items
        ' directly.
        Me.pointsField = New AlririaJobXMLJobsJobRecordsPolyLinePoints
    End Sub

    Public Property width() As Decimal
        Get
            Return Me.widthField
        End Get
        Set(ByVal value As Decimal)
            Me.widthField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML; without it a widthSpecified element would be
    ''' written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property widthSpecified() As Boolean
        Get
            Return Me.widthFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.widthFieldSpecified = value
        End Set
    End Property

    Public Property island() As String
        Get
            Return Me.islandField
        End Get
        Set(ByVal value As String)
            Me.islandField = value
        End Set
    End Property

    Public Property points() As AlririaJobXMLJobsJobRecordsPolyLinePoints
        Get
            Return Me.pointsField
        End Get
        Set(ByVal value As AlririaJobXMLJobsJobRecordsPolyLinePoints)
            Me.pointsField = value
        End Set
    End Property

    Public Property sectionId() As Byte
        Get
            Return Me.sectionIdField
        End Get
        Set(ByVal value As Byte)
            Me.sectionIdField = value
        End Set
    End Property

    ''' <summary>
    ''' The capitalised Id maps to an Id element, not id, because the element name matches the
    ''' property name exactly.
    ''' </summary>
    Public Property Id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds the track of a poly line; Items accepts only point elements, typed as
''' AlririaJobXMLJobsJobRecordsPolyLinePointsPoint.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsPolyLinePoints

    Private itemsField As List(Of Object)

    Public Sub New()
        Me.itemsField = New List(Of Object)
    End Sub

    ''' <summary>
    ''' Although the list is declared as Object, only this one mapped type can be written, and any
    ''' other entry makes serialization throw; point elements sit directly under points with no
    ''' further wrapper.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("point", GetType(AlririaJobXMLJobsJobRecordsPolyLinePointsPoint))> _
    Public Property Items() As List(Of Object)
        Get
            Return Me.itemsField
        End Get
        Set(ByVal value As List(Of Object))
            Me.itemsField = value
        End Set
    End Property
End Class

''' <summary>
''' A track point with a position, an optional altitude, speed and implement status, an id and a raw
''' timestamp string.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsPolyLinePointsPoint

    Private longitudeField As Double

    Private latitudeField As Double

    Private altitudeField As Decimal

    ''' <summary>
    ''' Each Specified flag follows the XmlSerializer pattern: the paired value is written only when
    ''' its flag is True, and reading sets the flag when the element is present. For example,
    ''' currentSpeed 4.5 with currentSpeedSpecified False writes no currentSpeed element, so a
    ''' reader gets 0 with the flag False.
    ''' </summary>
    Private altitudeFieldSpecified As Boolean

    Private currentSpeedField As Decimal

    Private currentSpeedFieldSpecified As Boolean

    ''' <summary>
    ''' implementStatus is a Byte, so a status above 255 or below 0 fails deserialization.
    ''' </summary>
    Private implementStatusField As Byte

    Private implementStatusFieldSpecified As Boolean

    Private idField As String

    ''' <summary>
    ''' timeStamp is kept as text, with no date parsing or time zone handling here.
    ''' </summary>
    Private timeStampField As String

    Public Property longitude() As Double
        Get
            Return Me.longitudeField
        End Get
        Set(ByVal value As Double)
            Me.longitudeField = value
        End Set
    End Property

    Public Property latitude() As Double
        Get
            Return Me.latitudeField
        End Get
        Set(ByVal value As Double)
            Me.latitudeField = value
        End Set
    End Property

    Public Property altitude() As Decimal
        Get
            Return Me.altitudeField
        End Get
        Set(ByVal value As Decimal)
            Me.altitudeField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property altitudeSpecified() As Boolean
        Get
            Return Me.altitudeFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.altitudeFieldSpecified = value
        End Set
    End Property

    Public Property currentSpeed() As Decimal
        Get
            Return Me.currentSpeedField
        End Get
        Set(ByVal value As Decimal)
            Me.currentSpeedField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property currentSpeedSpecified() As Boolean
        Get
            Return Me.currentSpeedFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.currentSpeedFieldSpecified = value
        End Set
    End Property

    Public Property implementStatus() As Byte
        Get
            Return Me.implementStatusField
        End Get
        Set(ByVal value As Byte)
            Me.implementStatusField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property implementStatusSpecified() As Boolean
        Get
            Return Me.implementStatusFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.implementStatusFieldSpecified = value
        End Set
    End Property

    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    Public Property timeStamp() As String
        Get
            Return Me.timeStampField
        End Get
        Set(ByVal value As String)
            Me.timeStampField = value
        End Set
    End Property
End Class

''' <summary>
''' Wraps a single product result, written as one productResult child element.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsPolyLinePointsProductResults

    Private productResultField As AlririaJobXMLJobsJobRecordsPolyLinePointsProductResultsProductResult

    Public Sub New()
        ' Built eagerly so rates can be set on productResult straight away.
        Me.productResultField = New AlririaJobXMLJobsJobRecordsPolyLinePointsProductResultsProductResult
    End Sub

    Public Property productResult() As AlririaJobXMLJobsJobRecordsPolyLinePointsProductResultsProductResult
        Get
            Return Me.productResultField
        End Get
        Set(ByVal value As AlririaJobXMLJobsJobRecordsPolyLinePointsProductResultsProductResult)
            Me.productResultField = value
        End Set
    End Property
End Class

''' <summary>
''' Target and actual rates for a product as decimals, plus a signed byte id written as an Id
''' element.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsPolyLinePointsProductResultsProductResult

    Private targetRateField As Decimal

    Private actualRateField As Decimal

    ''' <summary>
    ''' SByte allows -128 to 127; any value outside that range fails deserialization.
    ''' </summary>
    Private idField As SByte

    Public Property targetRate() As Decimal
        Get
            Return Me.targetRateField
        End Get
        Set(ByVal value As Decimal)
            Me.targetRateField = value
        End Set
    End Property

    Public Property actualRate() As Decimal
        Get
            Return Me.actualRateField
        End Get
        Set(ByVal value As Decimal)
            Me.actualRateField = value
        End Set
    End Property

    Public Property Id() As SByte
        Get
            Return Me.idField
        End Get
        Set(ByVal value As SByte)
            Me.idField = value
        End Set
    End Property
End Class

''' <summary>
''' A vrt polygon set made of one vrtRateColumnNames block and repeated vrtPolygon elements with no
''' wrapper.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsVrtPolygons

    Private vrtRateColumnNamesField As AlririaJobXMLJobsJobRecordsVrtPolygonsVrtRateColumnNames

    Private vrtPolygonField As List(Of AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygon)

    Public Sub New()
        ' Both members are created here, so column names and polygons can be added without null
        ' checks.
        Me.vrtPolygonField = New List(Of AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygon)
        Me.vrtRateColumnNamesField = New AlririaJobXMLJobsJobRecordsVrtPolygonsVrtRateColumnNames
    End Sub

    Public Property vrtRateColumnNames() As AlririaJobXMLJobsJobRecordsVrtPolygonsVrtRateColumnNames
        Get
            Return Me.vrtRateColumnNamesField
        End Get
        Set(ByVal value As AlririaJobXMLJobsJobRecordsVrtPolygonsVrtRateColumnNames)
            Me.vrtRateColumnNamesField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("vrtPolygon")> _
    Public Property vrtPolygon() As List(Of AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygon)
        Get
            Return Me.vrtPolygonField
        End Get
        Set(ByVal value As List(Of AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygon))
            Me.vrtPolygonField = value
        End Set
    End Property
End Class

''' <summary>
''' Column names use mixed content: each vrtRateColumnName child becomes an entry in
''' vrtRateColumnName, and loose text between the children goes into Text, so both lists are needed
''' to rebuild the element.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsVrtPolygonsVrtRateColumnNames

    Private vrtRateColumnNameField As List(Of AlririaJobXMLJobsJobRecordsVrtPolygonsVrtRateColumnNamesVrtRateColumnName)

    Private textField As List(Of String)

    Public Sub New()
        Me.textField = New List(Of String)
        Me.vrtRateColumnNameField = New List(Of AlririaJobXMLJobsJobRecordsVrtPolygonsVrtRateColumnNamesVrtRateColumnName)
    End Sub

    <System.Xml.Serialization.XmlElementAttribute("vrtRateColumnName")> _
    Public Property vrtRateColumnName() As List(Of AlririaJobXMLJobsJobRecordsVrtPolygonsVrtRateColumnNamesVrtRateColumnName)
        Get
            Return Me.vrtRateColumnNameField
        End Get
        Set(ByVal value As List(Of AlririaJobXMLJobsJobRecordsVrtPolygonsVrtRateColumnNamesVrtRateColumnName))
            Me.vrtRateColumnNameField = value
        End Set
    End Property

    ''' <summary>
    ''' A list is used because mixed content can carry several text nodes, and each one is kept as a
    ''' separate entry.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Text() As List(Of String)
        Get
            Return Me.textField
        End Get
        Set(ByVal value As List(Of String))
            Me.textField = value
        End Set
    End Property
End Class

''' <summary>
''' One column name: a byte id as a child element and the name itself as the element's text.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsVrtPolygonsVrtRateColumnNamesVrtRateColumnName

    ''' <summary>
    ''' The Byte type limits id to 0 to 255.
    ''' </summary>
    Private idField As Byte

    Private valueField As String

    Public Property id() As Byte
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Byte)
            Me.idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class

''' <summary>
''' One vrt polygon: its vertices under points, its rate values under vrtRates, and a colour string.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygon

    Private pointsField As List(Of AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygonPoint)

    Private vrtRatesField As List(Of AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygonRate)

    Private colourField As String

    Public Sub New()
        ' Both lists start empty, so vertices and rates can be appended at once.
        Me.vrtRatesField = New List(Of AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygonRate)
        Me.pointsField = New List(Of AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygonPoint)
    End Sub

    ''' <summary>
    ''' Vertex order in the list matches the order of the point elements inside the points wrapper.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayAttribute(), _
     System.Xml.Serialization.XmlArrayItemAttribute("point", IsNullable:=False)> _
    Public Property points() As List(Of AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygonPoint)
        Get
            Return Me.pointsField
        End Get
        Set(ByVal value As List(Of AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygonPoint))
            Me.pointsField = value
        End Set
    End Property

    ''' <summary>
    ''' Rates sit under a vrtRates wrapper as rate elements; an empty list still writes an empty
    ''' vrtRates element, and IsNullable False leaves Nothing entries out.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayAttribute(), _
     System.Xml.Serialization.XmlArrayItemAttribute("rate", IsNullable:=False)> _
    Public Property vrtRates() As List(Of AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygonRate)
        Get
            Return Me.vrtRatesField
        End Get
        Set(ByVal value As List(Of AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygonRate))
            Me.vrtRatesField = value
        End Set
    End Property

    Public Property colour() As String
        Get
            Return Me.colourField
        End Get
        Set(ByVal value As String)
            Me.colourField = value
        End Set
    End Property
End Class

''' <summary>
''' A vrt polygon vertex with longitude and latitude as invariant-format doubles.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygonPoint

    Private longitudeField As Double

    Private latitudeField As Double

    Public Property longitude() As Double
        Get
            Return Me.longitudeField
        End Get
        Set(ByVal value As Double)
            Me.longitudeField = value
        End Set
    End Property

    Public Property latitude() As Double
        Get
            Return Me.latitudeField
        End Get
        Set(ByVal value As Double)
            Me.latitudeField = value
        End Set
    End Property
End Class

''' <summary>
''' One rate value in a vrt polygon, with a string id and the rate as text.
''' </summary>
Public Class AlririaJobXMLJobsJobRecordsVrtPolygonsVrtPolygonRate

    ''' <summary>
    ''' id is a string here, so no numeric range applies to it.
    ''' </summary>
    Private idField As String

    Private valueField As String

    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(ByVal value As String)
            Me.idField = value
        End Set
    End Property

    ''' <summary>
    ''' The text stands beside the id element, so the serializer takes it only as a string.
    ''' </summary>
    <System.Xml.Serialization.XmlTextAttribute()> _
    Public Property Value() As String
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As String)
            Me.valueField = value
        End Set
    End Property
End Class
End Namespace
