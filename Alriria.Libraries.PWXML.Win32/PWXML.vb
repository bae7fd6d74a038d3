Imports System.Globalization
Imports System.IO
Imports System.Xml
Imports Alriria.Libraries.UTMConversion

''' <summary>
''' A job or map file in memory. LoadXMLFile loads the file; the Read methods fill the header and
''' the record arrays from it; the Add/Set/Convert methods build or change them; and
''' WriteXMLDataToDisk writes them back. The file holds one job under alririaJobXML/jobs/job, with
''' the element names of the AlririaJobXML classes: customer, site (farm), area (field), partarea,
''' vehicle, implement, operator, operationType, features, form, noteResult, page (pass-through
''' tags), a few header values, and records holding point, pointValues, contourMap, polyLine and
''' vrtPolygons entries. Longitude is X and latitude is Y throughout.
''' </summary>
Public Class PWXML

    ''' <summary>
    ''' Header values that WriteXMLDataToDisk writes as children of the job element. Extend and
    ''' CalcSquareExtents overwrite MinX, MaxX, MinY and MaxY.
    ''' </summary>
    Public PWXMLHeader As New PWXML_HEADER_TYPE

    ''' <summary>
    ''' Only the first PWXMLPointCount entries are used. The readers replace the array and set the
    ''' count together, and AddPointToJob grows both by one, so the writers loop over the count and
    ''' not over Length.
    ''' </summary>
    Public PWXMLPoints() As PWXMLPointType = New PWXMLPointType() {}
    ''' <summary>
    ''' Kept beside the array and used as the loop bound by every writer and geometry method, so it
    ''' must stay equal to the number of valid entries.
    ''' </summary>
    Public PWXMLPointCount As Long

    ''' <summary>
    ''' ReadPointValues replaces this whole value, so column names, values and counts all change
    ''' together.
    ''' </summary>
    Public PWXMLPointValues As New PWXMLPointValuesType

    ''' <summary>
    ''' ReadContourMap replaces this whole value. Each polygon's Values line up with ValueNames by
    ''' index.
    ''' </summary>
    Public PWXMLContourMap As New PWXMLContourMapType

    ''' <summary>
    ''' Zone polygons and boundary rings. An Island of exactly "True" marks a ring that
    ''' WhichZoneAmIIn and ConvertThisZoneMapToSamplePlan skip.
    ''' </summary>
    Public PWXMLPolyLine() As PWXMLPolyLineType = New PWXMLPolyLineType() {}
    Public PWXMLPolyLineCount As Long

    ''' <summary>
    ''' Each polygon's Rates line up by index with PWXMLPolyVRTRateColumnNames.
    ''' </summary>
    Public PWXMLPolyVRTPolygons() As PWXMLPolyVRTPoly = New PWXMLPolyVRTPoly() {}
    Public PWXMLPolyVRTPolygonsCount As Long
    ''' <summary>
    ''' Starts with one unnamed column, so AddShapeVRTPolygon always gives a new polygon at least
    ''' one rate slot and the writer emits at least one column name.
    ''' </summary>
    Public PWXMLPolyVRTRateColumnNames() As String = New String() {""}

    ''' <summary>
    ''' Form items, note results and pass-through tags each keep a count beside their array, and the
    ''' writers loop over those counts.
    ''' </summary>
    Public PWXMLFormItems() As PWXMLFormItemType = New PWXMLFormItemType() {}
    Public PWXMLFormItemsCount As Long
    Public PWXMLNoteResults() As PWXMLNoteResultType = New PWXMLNoteResultType() {}
    Public PWXMLNoteResultsCount As Long
    Public PWXMLPassthroughTags() As PWXMLPassthroughTagType = New PWXMLPassthroughTagType() {}
    Public PWXMLPassthroughTagCount As Long

    ''' <summary>
    ''' The loaded document, read only through JobNode. Writing builds a new document and neither
    ''' reads nor changes this one.
    ''' </summary>
    Private xmlDoc As XmlDocument
    ' Contour polygon made from each zone by ConvertZoneMapToContourNutrientMap.
    Private zoneToContour As New Dictionary(Of Long, Long)

    ''' <summary>
    ''' Used for every number and date conversion, so files read and write "1.5" and never "1,5",
    ''' whatever the machine's locale.
    ''' </summary>
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

#Region "File"

    ''' <summary>
    ''' Loads the file. Returns False when it is missing or not XML.
    ''' </summary>
    Public Function LoadXMLFile(ByVal filename As String) As Boolean
        ' The document is built in a local and assigned only after Load succeeds, so a failed load
        ' leaves any earlier document in place.
        Try
            Dim doc As New XmlDocument
            ' With no resolver, loading does not fetch external DTDs or entities that the file
            ' refers to.
            doc.XmlResolver = Nothing
            doc.Load(filename)
            xmlDoc = doc
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' After this, JobNode returns Nothing. ReadXMLHeaderRecord then leaves the header as it is,
    ''' while the record, form, note and tag readers empty their arrays.
    ''' </summary>
    Public Sub ReleaseXMLFile()
        xmlDoc = Nothing
    End Sub

    ''' <summary>
    ''' Writes the job to filename. With recalcExtents the header extents are worked out from the
    ''' data first. creator and version go on the root element. Returns False when the file
    ''' cannot be written.
    ''' </summary>
    Public Function WriteXMLDataToDisk(ByVal filename As String, ByVal creator As String, ByVal recalcExtents As Boolean, ByVal version As String) As Boolean
        ' Recalculating first means the minX to maxY elements written below match the current
        ' data, not values read earlier.
        If recalcExtents Then CalcExtents()

        Dim doc As New XmlDocument
        doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        Dim root As XmlElement = doc.CreateElement("alririaJobXML")
        root.SetAttribute("creator", creator)
        root.SetAttribute("version", version)
        doc.AppendChild(root)
        ' The alririaJobXML/jobs/job nesting matches the path JobNode selects, so the file written
        ' here can be loaded and read back.
        Dim job As XmlElement = Add(Add(root, "jobs"), "job")

        With PWXMLHeader
            ' Each of these groups is a parent element with name and id children, read back by
            ' paths such as customer/name.
            AddNameId(job, "customer", .CustomerName, .CustomerId)
            AddNameId(job, "site", .FarmName, .FarmId)
            AddNameId(job, "area", .FieldName, .FieldId)
            AddNameId(job, "partarea", .PartFieldName, .PartFieldId)
            AddNameId(job, "vehicle", .VehicleName, .VehicleId)
            Dim implement As XmlElement = Add(job, "implement")
            Add(implement, "name", .ImplementName)
            Add(implement, "width", Num(.ImplementWidth))
            Add(implement, "id", .ImplementId)
            AddNameId(job, "operator", .OperatorName, .OperatorId)
            Dim opType As XmlElement = Add(job, "operationType")
            Add(opType, "name", .OpTypeName)
            ' Integer header values go through the invariant culture so that no locale-specific
            ' digits or signs appear.
            Add(opType, "tiedToForm", .OpTypeTiedToForm.ToString(Inv))
            Add(opType, "dataName", .OpSubtypename)
            Add(opType, "id", .OptypeId.ToString(Inv))
            ' The features element appears only when FeatureType is set. A file without it reads
            ' back as "", so the two directions agree.
            If .FeatureType <> "" Then
                Dim feature As XmlElement = Add(Add(job, "features"), "feature")
                Add(feature, "type", .FeatureType)
            End If
        End With

        ' The form is written when there are items or a form id. The items come before the id, and
        ' the reader finds each by path, so the order is not needed for reading.
        If PWXMLFormItemsCount > 0 Or PWXMLHeader.FormId <> "" Then
            Dim form As XmlElement = Add(job, "form")
            For i As Long = 0 To PWXMLFormItemsCount - 1
                Dim item As XmlElement = Add(form, "formItem")
                Add(item, "name", PWXMLFormItems(i).name)
                Add(item, "type", PWXMLFormItems(i).type)
                Add(item, "id", PWXMLFormItems(i).id)
            Next
            Add(form, "id", PWXMLHeader.FormId)
        End If
        ' Each note gets an id child element followed by its text as a sibling text node.
        ' ReadXMLReadNoteResults uses OwnText, so the id's text is not mixed into the result.
        For i As Long = 0 To PWXMLNoteResultsCount - 1
            Dim note As XmlElement = Add(job, "noteResult")
            Add(note, "id", PWXMLNoteResults(i).ResultId)
            ' A Nothing result is written as empty text, so the element always exists.
            note.AppendChild(doc.CreateTextNode(If(PWXMLNoteResults(i).ResultText, "")))
        Next
        ' The order element is the array position, not a stored value. ReadPassthroughTags ignores
        ' it and uses document order instead.
        For i As Long = 0 To PWXMLPassthroughTagCount - 1
            Dim page As XmlElement = Add(job, "page")
            Add(page, "order", i.ToString(Inv))
            page.AppendChild(doc.CreateTextNode(If(PWXMLPassthroughTags(i).PassThroughValue, "")))
        Next

        ' The remaining header values follow the form, notes and pages. The reader selects each by
        ' name, so it does not depend on this position.
        With PWXMLHeader
            Add(job, "opSubtypeId", .OpSubtypeId.ToString(Inv))
            Add(job, "jobId", .JobId)
            Add(job, "startOfJob", .StartOfJob)
            Add(job, "endOfJob", .EndOfJob)
            Add(job, "jobSizeHa", Num(.JobSizeHa))
            Add(job, "jobLengthM", Num(.JobLengthM))
            Add(job, "units", .Units.ToString(Inv))
            Add(job, "country", .Country)
            Add(job, "crop", .Crop)
            Add(job, "minX", Num(.MinX))
            Add(job, "minY", Num(.MinY))
            Add(job, "maxX", Num(.MaxX))
            Add(job, "maxY", Num(.MaxY))
        End With

        ' The sections are written in a fixed order. Each writer writes nothing, or skips its
        ' element, when its data is empty.
        Dim records As XmlElement = Add(job, "records")
        WritePoints(records)
        WritePointValues(records)
        WriteContourMap(records)
        WritePolyLines(records)
        WriteVRTPolygons(records)

        ' Only saving is inside the Try. An exception while the tree is being built is not caught
        ' here and reaches the caller.
        Try
            doc.Save(filename)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The id written is the array index 0 to n-1, so any id the source file held is replaced by
    ''' its position.
    ''' </summary>
    Private Sub WritePoints(ByVal records As XmlElement)
        For i As Long = 0 To PWXMLPointCount - 1
            Dim p As PWXMLPointType = PWXMLPoints(i)
            Dim pt As XmlElement = Add(records, "point")
            Add(pt, "longitude", Num(p.Longitude))
            Add(pt, "latitude", Num(p.Latitude))
            Add(pt, "label", p.Text)
            Add(pt, "completed", p.Completed)
            Add(pt, "id", i.ToString(Inv))
            Add(pt, "timeStamp", p.TimeStamp)
            ' Optional values are left out when they are 0. Dbl reads a missing element as 0, so
            ' leaving them out does not change what is read back.
            If p.Altitude <> 0 Then Add(pt, "altitude", Num(p.Altitude))
            If p.Speed <> 0 Then Add(pt, "currentSpeed", Num(p.Speed))
            If p.SwitchStatus <> 0 Then Add(pt, "implementStatus", p.SwitchStatus.ToString(Inv))
            If p.TargetRate <> 0 Then Add(pt, "targetRate", Num(p.TargetRate))
            If p.ActualRate <> 0 Then Add(pt, "actualRate", Num(p.ActualRate))
            If p.CoreSamples IsNot Nothing Then
                For Each cs As PWXMLCoreSampleType In p.CoreSamples
                    Dim core As XmlElement = Add(pt, "coreSample")
                    Add(core, "label", cs.PointText)
                    Add(core, "longitude", Num(cs.Longitude))
                    Add(core, "latitude", Num(cs.Latitude))
                    ' ReadPoints treats only exactly "Yes" as completed, so this pair of strings
                    ' is what makes the flag survive a round trip.
                    Add(core, "completed", If(cs.Completed, "Yes", "No"))
                Next
            End If
        Next
    End Sub

    Private Sub WritePointValues(ByVal records As XmlElement)
        ' Both counts are tested, so the section is written when there are columns but no points,
        ' or points but no columns.
        If PWXMLPointValues.ValueCount = 0 And PWXMLPointValues.PointValuesCount = 0 Then Exit Sub
        Dim pvs As XmlElement = Add(records, "pointValues")
        Dim names As XmlElement = Add(pvs, "valueNames")
        For c As Long = 0 To PWXMLPointValues.ValueCount - 1
            Add(names, "name", PWXMLPointValues.ValueNames(c))
        Next
        For i As Long = 0 To PWXMLPointValues.PointValuesCount - 1
            Dim pv As XmlElement = Add(pvs, "pointValue")
            Dim pt As XmlElement = Add(pv, "point")
            Add(pt, "longitude", Num(PWXMLPointValues.PointValues(i).Point.Longitude))
            Add(pt, "latitude", Num(PWXMLPointValues.PointValues(i).Point.Latitude))
            ' One values element per point, with one child per column and that child named after
            ' the column.
            WriteValues(Add(pv, "values"), PWXMLPointValues.ValueNames, PWXMLPointValues.ValueCount, PWXMLPointValues.PointValues(i).Values)
        Next
    End Sub

    Private Sub WriteContourMap(ByVal records As XmlElement)
        ' The contourMap element is left out only when there are neither polygons nor columns.
        If PWXMLContourMap.PolygonCount = 0 And PWXMLContourMap.ValueCount = 0 Then Exit Sub
        Dim map As XmlElement = Add(records, "contourMap")
        Dim names As XmlElement = Add(map, "valueNames")
        For c As Long = 0 To PWXMLContourMap.ValueCount - 1
            Add(names, "name", PWXMLContourMap.ValueNames(c))
        Next
        For i As Long = 0 To PWXMLContourMap.PolygonCount - 1
            Dim polygon As PWXMLContourMapPolygonType = PWXMLContourMap.Polygons(i)
            Dim poly As XmlElement = Add(map, "polygon")
            ' PointCount bounds the loop, so array slots beyond it are not written.
            WriteSimplePoints(Add(poly, "points"), polygon.Points, polygon.PointCount)
            WriteValues(Add(poly, "values"), PWXMLContourMap.ValueNames, PWXMLContourMap.ValueCount, polygon.Values)
            ' The colour text is stored as given. Contour polygons never go through SetColour.
            Add(poly, "colour", polygon.Colour)
        Next
    End Sub

    Private Sub WritePolyLines(ByVal records As XmlElement)
        For i As Long = 0 To PWXMLPolyLineCount - 1
            Dim line As PWXMLPolyLineType = PWXMLPolyLine(i)
            Dim pl As XmlElement = Add(records, "polyLine")
            ' The width is left out when it is 0, which ReadPolyLines reads back as 0.
            If line.Width <> 0 Then Add(pl, "width", Num(line.Width))
            ' An Island of Nothing is written as "False", the same value ReadPolyLines gives a
            ' missing island element.
            Add(pl, "island", If(line.Island, "False"))
            Dim pts As XmlElement = Add(pl, "points")
            For j As Long = 0 To line.NumPoints - 1
                Dim pt As XmlElement = Add(pts, "point")
                Add(pt, "longitude", Num(line.Points(j).Longitude))
                Add(pt, "latitude", Num(line.Points(j).Latitude))
                ' Point ids count from 0 within each line. The line's own Id, with a capital I, is
                ' written after its points and holds the line's array index.
                Add(pt, "id", j.ToString(Inv))
            Next
            Add(pl, "Id", i.ToString(Inv))
        Next
    End Sub

    Private Sub WriteVRTPolygons(ByVal records As XmlElement)
        ' No element is written without polygons, even when rate column names have been set.
        If PWXMLPolyVRTPolygonsCount = 0 Then Exit Sub
        Dim vrt As XmlElement = Add(records, "vrtPolygons")
        Dim names As XmlElement = Add(vrt, "vrtRateColumnNames")
        ' Names are written from the whole array, not a count. Each name element has an id child
        ' followed by the name as text, which ReadVRTPolygons reads back with OwnText.
        For c As Integer = 0 To PWXMLPolyVRTRateColumnNames.Length - 1
            Dim name As XmlElement = Add(names, "vrtRateColumnName")
            Add(name, "id", c.ToString(Inv))
            name.AppendChild(vrt.OwnerDocument.CreateTextNode(If(PWXMLPolyVRTRateColumnNames(c), "")))
        Next
        For i As Long = 0 To PWXMLPolyVRTPolygonsCount - 1
            Dim polygon As PWXMLPolyVRTPoly = PWXMLPolyVRTPolygons(i)
            Dim poly As XmlElement = Add(vrt, "vrtPolygon")
            WriteSimplePoints(Add(poly, "points"), polygon.Points, polygon.PointsCount)
            Dim rates As XmlElement = Add(poly, "vrtRates")
            ' A polygon with Nothing for Rates gets an empty vrtRates element. The reader then
            ' pads its rates with zeros up to the column count.
            If polygon.Rates IsNot Nothing Then
                For r As Integer = 0 To polygon.Rates.Length - 1
                    Dim rate As XmlElement = Add(rates, "rate")
                    Add(rate, "id", r.ToString(Inv))
                    ' The rate value is a text node beside the id child, matching how
                    ' ReadVRTPolygons reads it with OwnText.
                    rate.AppendChild(vrt.OwnerDocument.CreateTextNode(Num(polygon.Rates(r))))
                Next
            End If
            Add(poly, "colour", polygon.Colour)
        Next
    End Sub

    ''' <summary>
    ''' Only longitude and latitude are written, and only the first count entries, which may be
    ''' fewer than the array holds.
    ''' </summary>
    Private Shared Sub WriteSimplePoints(ByVal parent As XmlElement, ByVal points() As PWXMLSimplePointType, ByVal count As Long)
        For j As Long = 0 To count - 1
            Dim pt As XmlElement = Add(parent, "point")
            Add(pt, "longitude", Num(points(j).Longitude))
            Add(pt, "latitude", Num(points(j).Latitude))
        Next
    End Sub

    ''' <summary>
    ''' Each value is an element named after its column (XML-encoded).
    ''' </summary>
    Private Shared Sub WriteValues(ByVal parent As XmlElement, ByVal names() As String, ByVal count As Long, ByVal values() As Double)
        ' Column c takes values(c) when it exists and 0 when values is Nothing or shorter. names
        ' must hold at least count entries. A column "P ppm" becomes the element P_x0020_ppm.
        For c As Long = 0 To count - 1
            Dim v As Double = 0
            If values IsNot Nothing AndAlso c < values.Length Then v = values(c)
            Add(parent, XmlConvert.EncodeLocalName(names(c)), Num(v))
        Next
    End Sub

    Private Shared Sub AddNameId(ByVal parent As XmlElement, ByVal elementName As String, ByVal name As String, ByVal id As String)
        Dim e As XmlElement = Add(parent, elementName)
        Add(e, "name", name)
        Add(e, "id", id)
    End Sub

    ''' <summary>
    ''' With Nothing the element gets no text node. Setting InnerText escapes characters such as
    ''' &amp; and &lt;, so any string can be passed.
    ''' </summary>
    Private Shared Function Add(ByVal parent As XmlElement, ByVal name As String, Optional ByVal text As String = Nothing) As XmlElement
        Dim e As XmlElement = parent.OwnerDocument.CreateElement(name)
        If text IsNot Nothing Then e.InnerText = text
        parent.AppendChild(e)
        Return e
    End Function

    ''' <summary>
    ''' The "R" format gives enough digits to parse back to the same Double, so 0.1 is written as
    ''' "0.1" and 1/3 keeps its full precision.
    ''' </summary>
    Private Shared Function Num(ByVal value As Double) As String
        Return value.ToString("R", Inv)
    End Function

#End Region

#Region "Read"

    ''' <summary>
    ''' Only the first job element is used. The result is Nothing when no document is loaded or the
    ''' path does not exist.
    ''' </summary>
    Private Function JobNode() As XmlNode
        If xmlDoc Is Nothing Then Return Nothing
        Return xmlDoc.SelectSingleNode("/alririaJobXML/jobs/job")
    End Function

    ''' <summary>
    ''' The path is an XPath relative to node. The result is "" when the node or the match is
    ''' missing, and InnerText includes the text of any child elements.
    ''' </summary>
    Private Shared Function Text(ByVal node As XmlNode, ByVal path As String) As String
        If node Is Nothing Then Return ""
        Dim n As XmlNode = node.SelectSingleNode(path)
        If n Is Nothing Then Return ""
        Return n.InnerText
    End Function

    ''' <summary>
    ''' TryParse leaves value at 0 when it fails, so missing, empty or non-numeric text all give 0.
    ''' Float accepts a sign, a decimal point and an exponent, so "1.5E3" gives 1500.
    ''' </summary>
    Private Shared Function Dbl(ByVal node As XmlNode, ByVal path As String) As Double
        Dim value As Double
        Double.TryParse(Text(node, path), NumberStyles.Float, Inv, value)
        Return value
    End Function

    ''' <summary>
    ''' The element's own text, without the text of its child elements.
    ''' </summary>
    Private Shared Function OwnText(ByVal node As XmlNode) As String
        ' For a noteResult holding an id child "7" and the text "Dry", InnerText would be "7Dry",
        ' while this returns "Dry".
        Dim s As String = ""
        For Each child As XmlNode In node.ChildNodes
            If child.NodeType = XmlNodeType.Text Or child.NodeType = XmlNodeType.CDATA Then s &= child.Value
        Next
        Return s
    End Function

    ''' <summary>
    ''' Reads the header (names, ids, operation type, dates, sizes and extents).
    ''' </summary>
    Public Sub ReadXMLHeaderRecord()
        ' Unlike the record readers, this leaves every header field unchanged when there is no
        ' job.
        Dim job As XmlNode = JobNode()
        If job Is Nothing Then Exit Sub
        With PWXMLHeader
            .CustomerName = Text(job, "customer/name")
            .CustomerId = Text(job, "customer/id")
            .FarmName = Text(job, "site/name")
            .FarmId = Text(job, "site/id")
            .FieldName = Text(job, "area/name")
            .FieldId = Text(job, "area/id")
            .PartFieldName = Text(job, "partarea/name")
            .PartFieldId = Text(job, "partarea/id")
            .VehicleName = Text(job, "vehicle/name")
            .VehicleId = Text(job, "vehicle/id")
            .ImplementName = Text(job, "implement/name")
            .ImplementId = Text(job, "implement/id")
            .ImplementWidth = Dbl(job, "implement/width")
            .OperatorName = Text(job, "operator/name")
            .OperatorId = Text(job, "operator/id")
            .OpTypeName = Text(job, "operationType/name")
            ' Integer ids go through Dbl and then CLng, so "4.0" is accepted and gives 4. CLng
            ' rounds half to even, so "2.5" gives 2, and a missing value gives 0.
            .OptypeId = CLng(Dbl(job, "operationType/id"))
            .OpTypeTiedToForm = CLng(Dbl(job, "operationType/tiedToForm"))
            .OpSubtypename = Text(job, "operationType/dataName")
            .OpSubtypeId = CLng(Dbl(job, "opSubtypeId"))
            .FeatureType = Text(job, "features/feature/type")
            .FormId = Text(job, "form/id")
            .JobId = Text(job, "jobId")
            .StartOfJob = Text(job, "startOfJob")
            .EndOfJob = Text(job, "endOfJob")
            .JobSizeHa = Dbl(job, "jobSizeHa")
            .JobLengthM = Dbl(job, "jobLengthM")
            ' CInt rounds the same way, half to even, and a missing value gives 0.
            .Units = CInt(Dbl(job, "units"))
            .Country = Text(job, "country")
            .Crop = Text(job, "crop")
            .MinX = Dbl(job, "minX")
            .MinY = Dbl(job, "minY")
            .MaxX = Dbl(job, "maxX")
            .MaxY = Dbl(job, "maxY")
        End With
    End Sub

    ''' <summary>
    ''' Reads the header and every kind of record, the form, its note results and the
    ''' pass-through tags.
    ''' </summary>
    Public Sub ReadWholeJob()
        ' Extents come last because CalcExtents walks every record array, which must already hold
        ' this file's data. They are computed only when the file's own extents are all zero.
        ReadXMLHeaderRecord()
        ReadPoints()
        ReadPointValues()
        ReadContourMap()
        ReadPolyLines()
        ReadVRTPolygons()
        ReadXMLReadForm()
        ReadXMLReadNoteResults()
        ReadPassthroughTags()
        ExtentsFromDataWhenMissing()
    End Sub

    ''' <summary>
    ''' A boundary: header, its points (the outline) and any rings kept as polylines.
    ''' </summary>
    Public Sub ReadBoundaryJob()
        ' Point values, contours and VRT polygons are not read here, so they keep whatever they
        ' held before, and CalcExtents counts them too.
        ReadXMLHeaderRecord()
        ReadPoints()
        ReadPolyLines()
        ExtentsFromDataWhenMissing()
    End Sub

    Public Sub ReadPointJob()
        ReadXMLHeaderRecord()
        ReadPoints()
        ExtentsFromDataWhenMissing()
    End Sub

    Public Sub ReadPointValueJob()
        ReadXMLHeaderRecord()
        ReadPointValues()
        ExtentsFromDataWhenMissing()
    End Sub

    ''' <summary>
    ''' The contour reader also reads VRT polygons, note results and pages, but not the form.
    ''' </summary>
    Public Sub ReadContourMapJob()
        ReadXMLHeaderRecord()
        ReadContourMap()
        ReadVRTPolygons()
        ReadXMLReadNoteResults()
        ReadPassthroughTags()
        ExtentsFromDataWhenMissing()
    End Sub

    Public Sub ReadVRTPolyJob()
        ReadXMLHeaderRecord()
        ReadVRTPolygons()
        ReadXMLReadNoteResults()
        ExtentsFromDataWhenMissing()
    End Sub

    ''' <summary>
    ''' A zone map used as the background of a nutrient map: header and zone polygons.
    ''' </summary>
    Public Sub ReadBackgroundMap()
        ReadXMLHeaderRecord()
        ReadPolyLines()
        ExtentsFromDataWhenMissing()
    End Sub

    ''' <summary>
    ''' The count and array are cleared before the job check, so with no document the form items end
    ''' up empty.
    ''' </summary>
    Public Sub ReadXMLReadForm()
        Dim job As XmlNode = JobNode()
        PWXMLFormItemsCount = 0
        ReDim PWXMLFormItems(-1)
        If job Is Nothing Then Exit Sub
        ' Items are taken in document order, and the array grows by one for each.
        For Each item As XmlNode In job.SelectNodes("form/formItem")
            PWXMLFormItemsCount += 1
            ReDim Preserve PWXMLFormItems(CInt(PWXMLFormItemsCount - 1))
            PWXMLFormItems(CInt(PWXMLFormItemsCount - 1)).id = Text(item, "id")
            PWXMLFormItems(CInt(PWXMLFormItemsCount - 1)).name = Text(item, "name")
            PWXMLFormItems(CInt(PWXMLFormItemsCount - 1)).type = Text(item, "type")
        Next
    End Sub

    Public Sub ReadXMLReadNoteResults()
        Dim job As XmlNode = JobNode()
        PWXMLNoteResultsCount = 0
        ReDim PWXMLNoteResults(-1)
        If job Is Nothing Then Exit Sub
        ' Only noteResult elements directly under the job are taken, in document order.
        For Each note As XmlNode In job.SelectNodes("noteResult")
            PWXMLNoteResultsCount += 1
            ReDim Preserve PWXMLNoteResults(CInt(PWXMLNoteResultsCount - 1))
            PWXMLNoteResults(CInt(PWXMLNoteResultsCount - 1)).ResultId = Text(note, "id")
            PWXMLNoteResults(CInt(PWXMLNoteResultsCount - 1)).ResultText = OwnText(note)
        Next
    End Sub

    Private Sub ReadPassthroughTags()
        Dim job As XmlNode = JobNode()
        PWXMLPassthroughTagCount = 0
        ReDim PWXMLPassthroughTags(-1)
        If job Is Nothing Then Exit Sub
        ' Pages are stored in document order. Their order child is not read, and
        ' WriteXMLDataToDisk writes new order values.
        For Each page As XmlNode In job.SelectNodes("page")
            PWXMLPassthroughTagCount += 1
            ReDim Preserve PWXMLPassthroughTags(CInt(PWXMLPassthroughTagCount - 1))
            PWXMLPassthroughTags(CInt(PWXMLPassthroughTagCount - 1)).PassThroughValue = OwnText(page)
        Next
    End Sub

    ''' <summary>
    ''' The points are built in a list and then replace the array and count together. GridX and
    ''' GridY are not read from the file.
    ''' </summary>
    Private Sub ReadPoints()
        Dim job As XmlNode = JobNode()
        Dim list As New List(Of PWXMLPointType)
        If job IsNot Nothing Then
            For Each node As XmlNode In job.SelectNodes("records/point")
                Dim p As New PWXMLPointType
                p.Longitude = Dbl(node, "longitude")
                p.Latitude = Dbl(node, "latitude")
                p.Text = Text(node, "label")
                p.Completed = Text(node, "completed")
                p.TimeStamp = Text(node, "timeStamp")
                p.Altitude = Dbl(node, "altitude")
                p.Speed = Dbl(node, "currentSpeed")
                ' The status is clamped to the byte range before conversion, so 300 gives 255 and
                ' -4 gives 0. CByte rounds half to even, so 2.5 gives 2 and 3.5 gives 4.
                p.SwitchStatus = CByte(Math.Max(0, Math.Min(255, Dbl(node, "implementStatus"))))
                p.TargetRate = Dbl(node, "targetRate")
                p.ActualRate = Dbl(node, "actualRate")
                ' Every point read from the file gets Use = True, the same as points made by
                ' AddPointToJob.
                p.Use = True
                Dim cores As XmlNodeList = node.SelectNodes("coreSample")
                ' CoreSamples stays Nothing when there are none, which matches the Nothing check
                ' in WritePoints.
                If cores.Count > 0 Then
                    p.CoreSamples = New List(Of PWXMLCoreSampleType)
                    For Each core As XmlNode In cores
                        p.CoreSamples.Add(New PWXMLCoreSampleType(Text(core, "label"), Dbl(core, "longitude"), Dbl(core, "latitude"), Text(core, "completed") = "Yes"))
                    Next
                End If
                list.Add(p)
            Next
        End If
        PWXMLPoints = list.ToArray()
        PWXMLPointCount = list.Count
    End Sub

    ''' <summary>
    ''' Names come from valueNames/name when that list is present. Otherwise they come from the
    ''' element names under firstValues.
    ''' </summary>
    Private Shared Function ReadNames(ByVal parent As XmlNode, ByVal firstValues As XmlNode) As String()
        Dim names As New List(Of String)
        If parent IsNot Nothing Then
            For Each n As XmlNode In parent.SelectNodes("valueNames/name")
                names.Add(n.InnerText)
            Next
        End If
        ' Files without a name list take the column names from the first values element.
        If names.Count = 0 AndAlso firstValues IsNot Nothing Then
            For Each v As XmlNode In firstValues.ChildNodes
                ' DecodeName undoes the encoding used by WriteValues, so P_x0020_ppm gives "P
                ' ppm". Only element children count, so text and comments between values are
                ' ignored.
                If v.NodeType = XmlNodeType.Element Then names.Add(XmlConvert.DecodeName(v.Name))
            Next
        End If
        Return names.ToArray()
    End Function

    Private Shared Function ReadValues(ByVal valuesNode As XmlNode, ByVal names() As String) As Double()
        ' There is one slot per name, and a value that is missing or unparsable stays 0. With no
        ' names the array is empty.
        Dim values(names.Length - 1) As Double
        If valuesNode Is Nothing Then Return values
        For c As Integer = 0 To names.Length - 1
            ' The element is found by its encoded name. When two columns share a name, both get
            ' the value of the first matching element.
            Dim v As XmlNode = valuesNode.SelectSingleNode(XmlConvert.EncodeLocalName(names(c)))
            If v IsNot Nothing Then Double.TryParse(v.InnerText, NumberStyles.Float, Inv, values(c))
        Next
        Return values
    End Function

    Private Shared Function ReadSimplePoints(ByVal parent As XmlNode) As PWXMLSimplePointType()
        Dim list As New List(Of PWXMLSimplePointType)
        If parent IsNot Nothing Then
            For Each node As XmlNode In parent.SelectNodes("point")
                Dim p As New PWXMLSimplePointType
                p.Longitude = Dbl(node, "longitude")
                p.Latitude = Dbl(node, "latitude")
                list.Add(p)
            Next
        End If
        Return list.ToArray()
    End Function

    ''' <summary>
    ''' The value set is replaced first, so a file with no pointValues section leaves it empty
    ''' rather than keeping old data.
    ''' </summary>
    Private Sub ReadPointValues()
        Dim job As XmlNode = JobNode()
        PWXMLPointValues = New PWXMLPointValuesType
        If job Is Nothing Then Exit Sub
        Dim pvs As XmlNode = job.SelectSingleNode("records/pointValues")
        If pvs Is Nothing Then Exit Sub
        Dim nodes As XmlNodeList = pvs.SelectNodes("pointValue")
        ' Names are worked out once, falling back to the first pointValue's values element. Every
        ' point is then read against the same names, so extra elements in later points are
        ' ignored.
        Dim names() As String = ReadNames(pvs, If(nodes.Count > 0, nodes(0).SelectSingleNode("values"), Nothing))
        PWXMLPointValues.ValueNames = names
        PWXMLPointValues.ValueCount = names.Length
        Dim list As New List(Of PWXMLPointValueType)
        For Each node As XmlNode In nodes
            Dim pv As New PWXMLPointValueType
            pv.Point.Longitude = Dbl(node, "point/longitude")
            pv.Point.Latitude = Dbl(node, "point/latitude")
            pv.Values = ReadValues(node.SelectSingleNode("values"), names)
            list.Add(pv)
        Next
        PWXMLPointValues.PointValues = list.ToArray()
        PWXMLPointValues.PointValuesCount = list.Count
    End Sub

    ''' <summary>
    ''' The contour map is replaced first, so a file without a contourMap section gives an empty
    ''' map.
    ''' </summary>
    Private Sub ReadContourMap()
        Dim job As XmlNode = JobNode()
        PWXMLContourMap = New PWXMLContourMapType
        If job Is Nothing Then Exit Sub
        Dim map As XmlNode = job.SelectSingleNode("records/contourMap")
        If map Is Nothing Then Exit Sub
        Dim nodes As XmlNodeList = map.SelectNodes("polygon")
        ' As with point values, a missing name list is taken from the first polygon's values
        ' element and applied to every polygon.
        Dim names() As String = ReadNames(map, If(nodes.Count > 0, nodes(0).SelectSingleNode("values"), Nothing))
        PWXMLContourMap.ValueNames = names
        PWXMLContourMap.ValueCount = names.Length
        Dim list As New List(Of PWXMLContourMapPolygonType)
        For Each node As XmlNode In nodes
            Dim polygon As New PWXMLContourMapPolygonType
            polygon.Points = ReadSimplePoints(node.SelectSingleNode("points"))
            polygon.PointCount = polygon.Points.Length
            polygon.Values = ReadValues(node.SelectSingleNode("values"), names)
            polygon.Colour = Text(node, "colour")
            list.Add(polygon)
        Next
        PWXMLContourMap.Polygons = list.ToArray()
        PWXMLContourMap.PolygonCount = list.Count
    End Sub

    ''' <summary>
    ''' The lines are built in a list, and then the array and count are replaced together.
    ''' </summary>
    Private Sub ReadPolyLines()
        Dim job As XmlNode = JobNode()
        Dim list As New List(Of PWXMLPolyLineType)
        If job IsNot Nothing Then
            For Each node As XmlNode In job.SelectNodes("records/polyLine")
                Dim line As New PWXMLPolyLineType
                line.Width = Dbl(node, "width")
                line.Island = Text(node, "island")
                ' A missing island element becomes "False", the same value WriteXMLDataToDisk
                ' writes for Nothing.
                If line.Island = "" Then line.Island = "False"
                Dim pts As New List(Of PWXMLPointType)
                For Each pn As XmlNode In node.SelectNodes("points/point")
                    Dim p As New PWXMLPointType
                    p.Longitude = Dbl(pn, "longitude")
                    p.Latitude = Dbl(pn, "latitude")
                    ' Altitude, speed and time stamp are read when present. The writer stores only
                    ' longitude, latitude and id for line points.
                    p.Altitude = Dbl(pn, "altitude")
                    p.Speed = Dbl(pn, "currentSpeed")
                    p.TimeStamp = Text(pn, "timeStamp")
                    pts.Add(p)
                Next
                line.Points = pts.ToArray()
                line.NumPoints = pts.Count
                list.Add(line)
            Next
        End If
        PWXMLPolyLine = list.ToArray()
        PWXMLPolyLineCount = list.Count
    End Sub

    ''' <summary>
    ''' The polygon array and count are cleared first. Column names are replaced only when a
    ''' vrtPolygons section exists.
    ''' </summary>
    Private Sub ReadVRTPolygons()
        Dim job As XmlNode = JobNode()
        PWXMLPolyVRTPolygons = New PWXMLPolyVRTPoly() {}
        PWXMLPolyVRTPolygonsCount = 0
        If job Is Nothing Then Exit Sub
        Dim vrt As XmlNode = job.SelectSingleNode("records/vrtPolygons")
        If vrt Is Nothing Then Exit Sub
        Dim names As New List(Of String)
        For Each n As XmlNode In vrt.SelectNodes("vrtRateColumnNames/vrtRateColumnName")
            names.Add(OwnText(n))
        Next
        ' A file without column names gets one unnamed column, the same as the field's starting
        ' value.
        If names.Count = 0 Then names.Add("")
        PWXMLPolyVRTRateColumnNames = names.ToArray()
        Dim list As New List(Of PWXMLPolyVRTPoly)
        For Each node As XmlNode In vrt.SelectNodes("vrtPolygon")
            Dim polygon As New PWXMLPolyVRTPoly
            polygon.Points = ReadSimplePoints(node.SelectSingleNode("points"))
            polygon.PointsCount = polygon.Points.Length
            Dim rates As New List(Of Double)
            For Each r As XmlNode In node.SelectNodes("vrtRates/rate")
                Dim rate As Double
                Double.TryParse(OwnText(r), NumberStyles.Float, Inv, rate)
                rates.Add(rate)
            Next
            ' Each polygon is padded with zeros up to the column count. A polygon with more rates
            ' than columns keeps them all.
            While rates.Count < names.Count
                rates.Add(0)
            End While
            polygon.Rates = rates.ToArray()
            ' SetColour stores the trimmed hex text and, when it parses, the RGB bytes too.
            SetColour(polygon, Text(node, "colour"))
            list.Add(polygon)
        Next
        PWXMLPolyVRTPolygons = list.ToArray()
        PWXMLPolyVRTPolygonsCount = list.Count
        ' Sizes are computed after the field holds the new array, because CalcVRTPolySize looks
        ' the polygon up by index in that field.
        For i As Long = 0 To PWXMLPolyVRTPolygonsCount - 1
            PWXMLPolyVRTPolygons(i).PolygonSize = CalcVRTPolySize(i)
        Next
    End Sub

    ''' <summary>
    ''' Extents of all four zeros are treated as missing. All four tests are evaluated, and any
    ''' non-zero value keeps the file's extents.
    ''' </summary>
    Private Sub ExtentsFromDataWhenMissing()
        If PWXMLHeader.MinX = 0 And PWXMLHeader.MaxX = 0 And PWXMLHeader.MinY = 0 And PWXMLHeader.MaxY = 0 Then CalcExtents()
    End Sub

#End Region

#Region "Points, point values and core samples"

    ''' <summary>
    ''' Appends a point and returns its index.
    ''' </summary>
    Public Function AddPointToJob(ByVal Longitude As Double, ByVal Latitude As Double, Optional ByVal SwitchStatus As Byte = 0, Optional ByVal GridX As Double = 0, Optional ByVal GridY As Double = 0,
                                  Optional ByVal Speed As Double = 0, Optional ByVal TargetRate As Double = 0, Optional ByVal ActualRate As Double = 0, Optional ByVal Text As String = "") As Long
        ' The count is raised first, so the new point's index is count-1, and that index is
        ' returned.
        PWXMLPointCount += 1
        ReDim Preserve PWXMLPoints(CInt(PWXMLPointCount - 1))
        Dim p As New PWXMLPointType
        p.Longitude = Longitude
        p.Latitude = Latitude
        p.SwitchStatus = SwitchStatus
        ' GridX and GridY are the map position that InPoly tests against.
        p.GridX = GridX
        p.GridY = GridY
        p.Speed = Speed
        p.TargetRate = TargetRate
        p.ActualRate = ActualRate
        p.Text = Text
        ' New points start as not completed and are stamped with the current local time to the
        ' second.
        p.Completed = "No"
        p.TimeStamp = ConvertNowToISODateandTime()
        p.Use = True
        PWXMLPoints(CInt(PWXMLPointCount - 1)) = p
        Return PWXMLPointCount - 1
    End Function

    Public Sub AddCoreSample(ByVal PointIndex As Long, ByVal Text As String, ByVal Longitude As Double, ByVal Latitude As Double, ByVal Completed As Boolean)
        ' The core sample list is created on the first sample. PointIndex must be below
        ' PWXMLPointCount.
        If PWXMLPoints(CInt(PointIndex)).CoreSamples Is Nothing Then PWXMLPoints(CInt(PointIndex)).CoreSamples = New List(Of PWXMLCoreSampleType)
        PWXMLPoints(CInt(PointIndex)).CoreSamples.Add(New PWXMLCoreSampleType(Text, Longitude, Latitude, Completed))
    End Sub

    ''' <summary>
    ''' Adds a value column; every existing point gets 0 in it.
    ''' </summary>
    Public Sub AddPointValueColumn(ByVal ColumnName As String)
        ' The new column goes at the end. Each existing point's Values is resized to ValueCount,
        ' keeping its values and filling the new slot with 0.
        With PWXMLPointValues
            .ValueCount += 1
            ReDim Preserve .ValueNames(CInt(.ValueCount - 1))
            .ValueNames(CInt(.ValueCount - 1)) = ColumnName
            For i As Long = 0 To .PointValuesCount - 1
                ' Points added before any column already have one slot (see AddPointValuePoint).
                ' Adding the first column keeps that length of 1, so a value already set in slot 0
                ' survives.
                ReDim Preserve .PointValues(CInt(i)).Values(CInt(.ValueCount - 1))
            Next
        End With
    End Sub

    ''' <summary>
    ''' Appends a point with 0 in every column and returns its index.
    ''' </summary>
    Public Function AddPointValuePoint(ByVal Longitude As Double, ByVal Latitude As Double) As Long
        With PWXMLPointValues
            .PointValuesCount += 1
            ReDim Preserve .PointValues(CInt(.PointValuesCount - 1))
            .PointValues(CInt(.PointValuesCount - 1)).Point.Longitude = Longitude
            .PointValues(CInt(.PointValuesCount - 1)).Point.Latitude = Latitude
            ' There is at least one slot even with no columns, so SetPointValueValue for column 0
            ' works before any column is defined.
            .PointValues(CInt(.PointValuesCount - 1)).Values = New Double(CInt(Math.Max(.ValueCount, 1) - 1)) {}
            Return .PointValuesCount - 1
        End With
    End Function

    Public Sub SetPointValueValue(ByVal PointIndex As Long, ByVal Column As Long, ByVal Value As Double)
        ' Column must lie within that point's Values. Only the first ValueCount values are written
        ' to the file.
        PWXMLPointValues.PointValues(CInt(PointIndex)).Values(CInt(Column)) = Value
    End Sub

    ''' <summary>
    ''' The index of the column with this name (case ignored), or -1.
    ''' </summary>
    Public Function FindPointValueColumn(ByVal ColumnName As String) As Integer
        ' Returns the first match, so "p" finds a column named "P", and a later duplicate name is
        ' never returned.
        For c As Integer = 0 To CInt(PWXMLPointValues.ValueCount) - 1
            If String.Equals(PWXMLPointValues.ValueNames(c), ColumnName, StringComparison.OrdinalIgnoreCase) Then Return c
        Next
        Return -1
    End Function

    Public Sub CalcMinMaxOfPointValueColumn(ByRef MinValue As Double, ByRef MaxValue As Double, ByVal Column As Integer)
        ' Both results are 0 when there are no points. The first point seeds both, so values 5, -2
        ' and 7 give -2 and 7. Column must be valid for every point.
        MinValue = 0
        MaxValue = 0
        For i As Long = 0 To PWXMLPointValues.PointValuesCount - 1
            Dim v As Double = PWXMLPointValues.PointValues(CInt(i)).Values(Column)
            If i = 0 OrElse v < MinValue Then MinValue = v
            If i = 0 OrElse v > MaxValue Then MaxValue = v
        Next
    End Sub

    ''' <summary>
    ''' Adds a note result (name and text) to the job.
    ''' </summary>
    Public Sub AddNoteAndResultAsText(ByVal Name As String, ByVal ResultText As String)
        ' The note is appended after any notes read from the file. Name is written as the note's
        ' id element.
        PWXMLNoteResultsCount += 1
        ReDim Preserve PWXMLNoteResults(CInt(PWXMLNoteResultsCount - 1))
        PWXMLNoteResults(CInt(PWXMLNoteResultsCount - 1)).ResultId = Name
        PWXMLNoteResults(CInt(PWXMLNoteResultsCount - 1)).ResultText = ResultText
    End Sub

#End Region

#Region "Zones, contour maps and VRT polygons"

    ''' <summary>
    ''' Starts a new (outer) zone polygon and returns its index.
    ''' </summary>
    Public Function AddNewZonePolygon() As Long
        ' The new zone is marked "False", so it counts as an outer zone in WhichZoneAmIIn and in
        ' the sample plan.
        PWXMLPolyLineCount += 1
        ReDim Preserve PWXMLPolyLine(CInt(PWXMLPolyLineCount - 1))
        PWXMLPolyLine(CInt(PWXMLPolyLineCount - 1)).Points = New PWXMLPointType() {}
        PWXMLPolyLine(CInt(PWXMLPolyLineCount - 1)).NumPoints = 0
        PWXMLPolyLine(CInt(PWXMLPolyLineCount - 1)).Island = "False"
        Return PWXMLPolyLineCount - 1
    End Function

    ''' <summary>
    ''' No closing point is added. PointInPolygon and AreaHectares both treat the ring as closed.
    ''' </summary>
    Public Sub AddPointToZonePolygonAsLatLng(ByVal PolygonIndex As Long, ByVal Longitude As Double, ByVal Latitude As Double)
        Dim i As Integer = CInt(PolygonIndex)
        PWXMLPolyLine(i).NumPoints += 1
        ReDim Preserve PWXMLPolyLine(i).Points(CInt(PWXMLPolyLine(i).NumPoints - 1))
        PWXMLPolyLine(i).Points(CInt(PWXMLPolyLine(i).NumPoints - 1)).Longitude = Longitude
        PWXMLPolyLine(i).Points(CInt(PWXMLPolyLine(i).NumPoints - 1)).Latitude = Latitude
    End Sub

    ''' <summary>
    ''' The index of the first non-island zone polygon holding the point, or -1.
    ''' </summary>
    Public Function WhichZoneAmIIn(ByVal Longitude As Double, ByVal Latitude As Double) As Long
        For z As Long = 0 To PWXMLPolyLineCount - 1
            ' Only the exact text "True" marks an island, so "true" is treated as an outer zone.
            If PWXMLPolyLine(CInt(z)).Island = "True" Then Continue For
            Dim xs As New List(Of Double)
            Dim ys As New List(Of Double)
            For j As Long = 0 To PWXMLPolyLine(CInt(z)).NumPoints - 1
                xs.Add(PWXMLPolyLine(CInt(z)).Points(CInt(j)).Longitude)
                ys.Add(PWXMLPolyLine(CInt(z)).Points(CInt(j)).Latitude)
            Next
            ' The first zone in array order wins, so a point inside two overlapping zones returns
            ' the lower index.
            If PointInPolygon(xs, ys, Longitude, Latitude) Then Return z
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Works like AddPointValueColumn: the column goes at the end, and every existing polygon's
    ''' Values grows with 0 in the new slot.
    ''' </summary>
    Public Sub AddContourMapColumn(ByVal ColumnName As String)
        With PWXMLContourMap
            .ValueCount += 1
            ReDim Preserve .ValueNames(CInt(.ValueCount - 1))
            .ValueNames(CInt(.ValueCount - 1)) = ColumnName
            For i As Long = 0 To .PolygonCount - 1
                ReDim Preserve .Polygons(CInt(i)).Values(CInt(.ValueCount - 1))
            Next
        End With
    End Sub

    ''' <summary>
    ''' Appends an empty contour polygon (one 0 value per column) and returns its index.
    ''' </summary>
    Public Function AddContourMapPolygon() As Long
        With PWXMLContourMap
            .PolygonCount += 1
            ReDim Preserve .Polygons(CInt(.PolygonCount - 1))
            .Polygons(CInt(.PolygonCount - 1)).Points = New PWXMLSimplePointType() {}
            .Polygons(CInt(.PolygonCount - 1)).PointCount = 0
            ' There is at least one value slot even with no columns, which lets
            ' ConvertZoneMapToContourNutrientMap write Values(0) straight away.
            .Polygons(CInt(.PolygonCount - 1)).Values = New Double(CInt(Math.Max(.ValueCount, 1) - 1)) {}
            .Polygons(CInt(.PolygonCount - 1)).Colour = ""
            Return .PolygonCount - 1
        End With
    End Function

    ''' <summary>
    ''' Turns the loaded zone map's header into a contour map header (type 9) named after the
    ''' first contour column.
    ''' </summary>
    Public Sub ConvertZoneMapHeaderToThisContourMapHeader()
        ' With no contour columns the name becomes "Contour-" and the subtype name becomes "".
        Dim column As String = If(PWXMLContourMap.ValueCount > 0, PWXMLContourMap.ValueNames(0), "")
        PWXMLHeader.OptypeId = 9
        PWXMLHeader.OpTypeName = "Contour-" & column
        PWXMLHeader.OpSubtypename = column
        ' Start and end are both set to the same current local time.
        PWXMLHeader.StartOfJob = ConvertNowToISODateandTime()
        PWXMLHeader.EndOfJob = PWXMLHeader.StartOfJob
    End Sub

    ''' <summary>
    ''' Gives zone ZoneIndex the value (first column) and colour as a contour polygon with the
    ''' zone's outline. A later call for the same zone replaces its value and colour.
    ''' </summary>
    Public Sub ConvertZoneMapToContourNutrientMap(ByVal ZoneIndex As Long, ByVal Value As Double, ByVal Colour As String)
        Dim polygonIndex As Long
        ' The first call for a zone creates the polygon and copies the outline. Later calls only
        ' change value and colour, so later changes to the zone's points are not copied again.
        If Not zoneToContour.TryGetValue(ZoneIndex, polygonIndex) Then
            polygonIndex = AddContourMapPolygon()
            zoneToContour(ZoneIndex) = polygonIndex
            Dim zone As PWXMLPolyLineType = PWXMLPolyLine(CInt(ZoneIndex))
            ' A zone with no points gives an empty array, since the upper bound works out to -1.
            Dim pts(CInt(zone.NumPoints - 1)) As PWXMLSimplePointType
            For j As Long = 0 To zone.NumPoints - 1
                pts(CInt(j)).Longitude = zone.Points(CInt(j)).Longitude
                pts(CInt(j)).Latitude = zone.Points(CInt(j)).Latitude
            Next
            PWXMLContourMap.Polygons(CInt(polygonIndex)).Points = pts
            PWXMLContourMap.Polygons(CInt(polygonIndex)).PointCount = zone.NumPoints
        End If
        ' Values(0) always exists because AddContourMapPolygon sizes Values to at least one.
        PWXMLContourMap.Polygons(CInt(polygonIndex)).Values(0) = Value
        PWXMLContourMap.Polygons(CInt(polygonIndex)).Colour = Colour
    End Sub

    ''' <summary>
    ''' Turns the zone map into a sample plan: one point per (non-island) zone, at its centroid
    ''' when that lies inside the zone, else at the middle of its widest inside run. The zones are
    ''' dropped and the header becomes a point job (type 3) called OpTypeName.
    ''' </summary>
    Public Sub ConvertThisZoneMapToSamplePlan(ByVal OpTypeName As String)
        ' Existing points are dropped first, so the plan holds one point per kept zone and nothing
        ' else.
        PWXMLPointCount = 0
        ReDim PWXMLPoints(-1)
        For z As Long = 0 To PWXMLPolyLineCount - 1
            Dim zone As PWXMLPolyLineType = PWXMLPolyLine(CInt(z))
            ' Islands and zones with fewer than three points are skipped. Labels therefore run in
            ' order over the kept zones: if only zones 0 and 2 qualify, they get "1" and "2".
            If zone.Island = "True" Or zone.NumPoints < 3 Then Continue For
            Dim xs As New List(Of Double)
            Dim ys As New List(Of Double)
            For j As Long = 0 To zone.NumPoints - 1
                xs.Add(zone.Points(CInt(j)).Longitude)
                ys.Add(zone.Points(CInt(j)).Latitude)
            Next
            Dim cx, cy As Double
            InsidePoint(xs, ys, cx, cy)
            ' The label is taken before the point is appended, so the first point gets "1".
            AddPointToJob(cx, cy, 0, 0, 0, 0, 0, 0, (PWXMLPointCount + 1).ToString(Inv))
        Next
        ' The zones are cleared only after the loop, which reads them.
        PWXMLPolyLineCount = 0
        ReDim PWXMLPolyLine(-1)
        PWXMLHeader.OptypeId = 3
        PWXMLHeader.OpTypeName = OpTypeName
        ' Extents are recalculated after the zones are gone. They cover the new points plus any
        ' point values, contour polygons or VRT polygons still held.
        CalcExtents()
    End Sub

    ''' <summary>
    ''' Goes back to one unnamed rate column. Set the column names after this and before
    ''' AddShapeVRTPolygon, because each polygon's rate count is fixed when it is created.
    ''' </summary>
    Public Sub ClearShapeVRTPolygons()
        PWXMLPolyVRTPolygonsCount = 0
        ReDim PWXMLPolyVRTPolygons(-1)
        ReDim PWXMLPolyVRTRateColumnNames(0)
        PWXMLPolyVRTRateColumnNames(0) = ""
    End Sub

    ''' <summary>
    ''' Appends an empty VRT polygon with one 0 rate per rate column and returns its index.
    ''' </summary>
    Public Function AddShapeVRTPolygon() As Integer
        PWXMLPolyVRTPolygonsCount += 1
        ReDim Preserve PWXMLPolyVRTPolygons(CInt(PWXMLPolyVRTPolygonsCount - 1))
        Dim i As Integer = CInt(PWXMLPolyVRTPolygonsCount - 1)
        PWXMLPolyVRTPolygons(i).Points = New PWXMLSimplePointType() {}
        PWXMLPolyVRTPolygons(i).PointsCount = 0
        ' The rate count comes from the column names at this moment. Changing the names later does
        ' not resize polygons already added.
        PWXMLPolyVRTPolygons(i).Rates = New Double(Math.Max(PWXMLPolyVRTRateColumnNames.Length, 1) - 1) {}
        PWXMLPolyVRTPolygons(i).Colour = ""
        Return i
    End Function

    Public Sub AddShapeVRTPoint(ByVal PolygonIndex As Long, ByVal Longitude As Double, ByVal Latitude As Double)
        Dim i As Integer = CInt(PolygonIndex)
        PWXMLPolyVRTPolygons(i).PointsCount += 1
        ReDim Preserve PWXMLPolyVRTPolygons(i).Points(CInt(PWXMLPolyVRTPolygons(i).PointsCount - 1))
        PWXMLPolyVRTPolygons(i).Points(CInt(PWXMLPolyVRTPolygons(i).PointsCount - 1)).Longitude = Longitude
        PWXMLPolyVRTPolygons(i).Points(CInt(PWXMLPolyVRTPolygons(i).PointsCount - 1)).Latitude = Latitude
    End Sub

    ''' <summary>
    ''' Sets the polygon's rates: Rate for the first rate column, Rate2 to Rate5 for the next ones
    ''' where those columns exist. CellNumber names the source cell or zone and is not stored.
    ''' </summary>
    Public Sub AddRateToShapeVRTPolygon(ByVal PolygonIndex As Long, ByVal Rate As Double, ByVal CellNumber As Long, ByVal Rate2 As Double, ByVal Rate3 As Double, ByVal Rate4 As Double, ByVal Rate5 As Double)
        Dim rates() As Double = {Rate, Rate2, Rate3, Rate4, Rate5}
        Dim i As Integer = CInt(PolygonIndex)
        ' Rates are rebuilt only when they are missing or empty, sized to the current column count
        ' with a minimum of one.
        If PWXMLPolyVRTPolygons(i).Rates Is Nothing OrElse PWXMLPolyVRTPolygons(i).Rates.Length = 0 Then
            PWXMLPolyVRTPolygons(i).Rates = New Double(Math.Max(PWXMLPolyVRTRateColumnNames.Length, 1) - 1) {}
        End If
        ' With three columns, Rate, Rate2 and Rate3 are stored and Rate4 and Rate5 are ignored.
        ' With seven columns, the first five are set and the rest keep their values.
        For r As Integer = 0 To Math.Min(PWXMLPolyVRTPolygons(i).Rates.Length, rates.Length) - 1
            PWXMLPolyVRTPolygons(i).Rates(r) = rates(r)
        Next
    End Sub

    ''' <summary>
    ''' Colour as RRGGBB hex (a leading # or alpha byte is dropped).
    ''' </summary>
    Public Sub SetShapeVRTPolygonColour(ByVal PolygonIndex As Long, ByVal Colour As String)
        ' PolygonIndex must be below PWXMLPolyVRTPolygonsCount.
        SetColour(PWXMLPolyVRTPolygons(CInt(PolygonIndex)), Colour)
    End Sub

    ''' <summary>
    ''' ByRef so the caller's array element or local variable receives both the text and the RGB
    ''' bytes.
    ''' </summary>
    Private Shared Sub SetColour(ByRef polygon As PWXMLPolyVRTPoly, ByVal colour As String)
        ' A leading # and surrounding spaces are removed. Eight digits keep their last six, so
        ' "#FF8000" and "80FF8000" both give "FF8000", which is R 255, G 128, B 0.
        Dim hex As String = If(colour, "").Trim().TrimStart("#"c)
        If hex.Length > 6 Then hex = hex.Substring(hex.Length - 6)
        polygon.Colour = hex
        Dim rgb As Integer
        ' Only six valid hex digits update the RGB bytes. Text such as "F80" is still stored as
        ' Colour, but the bytes are left as they were.
        If hex.Length = 6 AndAlso Integer.TryParse(hex, NumberStyles.HexNumber, Inv, rgb) Then
            polygon.PWXMLPolyLine.ColorRGB.R = CByte((rgb >> 16) And &HFF)
            polygon.PWXMLPolyLine.ColorRGB.G = CByte((rgb >> 8) And &HFF)
            polygon.PWXMLPolyLine.ColorRGB.B = CByte(rgb And &HFF)
        End If
    End Sub

#End Region

#Region "Geometry"

    ''' <summary>
    ''' Area in hectares of the job's outline (PWXMLPoints).
    ''' </summary>
    Public Function CalcAreaOfPolygon() As Double
        ' Every point counts, whatever its Use flag.
        Dim xs As New List(Of Double)
        Dim ys As New List(Of Double)
        For i As Long = 0 To PWXMLPointCount - 1
            xs.Add(PWXMLPoints(CInt(i)).Longitude)
            ys.Add(PWXMLPoints(CInt(i)).Latitude)
        Next
        Return AreaHectares(xs, ys)
    End Function

    Public Function CalcAreaOfContourPolygon(ByVal PolygonIndex As Long) As Double
        Dim polygon As PWXMLContourMapPolygonType = PWXMLContourMap.Polygons(CInt(PolygonIndex))
        ' PointCount limits the vertices used, so array slots beyond it are ignored.
        Return AreaHectares(polygon.Points, polygon.PointCount)
    End Function

    ''' <summary>
    ''' Area in hectares of a VRT polygon.
    ''' </summary>
    Public Function CalcVRTPolySize(ByVal PolygonIndex As Long) As Double
        Dim polygon As PWXMLPolyVRTPoly = PWXMLPolyVRTPolygons(CInt(PolygonIndex))
        ' ReadVRTPolygons uses the same calculation to fill PolygonSize.
        Return AreaHectares(polygon.Points, polygon.PointsCount)
    End Function

    Public Function CalcAreaOfVRTPolygon(ByVal PolygonIndex As Long) As Double
        Return CalcVRTPolySize(PolygonIndex)
    End Function

    ''' <summary>
    ''' Length in metres along the job's points in order.
    ''' </summary>
    Public Function CalcDistanceOfPolyline() As Double
        ' Fewer than two points give a length of 0.
        If PWXMLPointCount < 2 Then Return 0
        Dim utm As New UTMConvert
        Dim total As Double
        Dim lastE, lastN As Double
        For i As Long = 0 To PWXMLPointCount - 1
            utm.Lon = PWXMLPoints(CInt(i)).Longitude
            utm.Lat = PWXMLPoints(CInt(i)).Latitude
            ' The zone is calculated from the first point only, before any conversion.
            If i = 0 Then utm.CalcUTMZone()
            utm.LLtoUTM()
            ' Each step is the straight easting and northing distance, so a step 300 m east and
            ' 400 m north adds 500 m.
            If i > 0 Then total += Math.Sqrt((utm.UTMEasting - lastE) ^ 2 + (utm.UTMNorthing - lastN) ^ 2)
            lastE = utm.UTMEasting
            lastN = utm.UTMNorthing
        Next
        Return total
    End Function

    ''' <summary>
    ''' True when map position (X, Y) lies inside the outline given by the points' GridX/GridY.
    ''' </summary>
    Public Function InPoly(ByVal X As Double, ByVal Y As Double) As Boolean
        ' In this class GridX and GridY are filled only by AddPointToJob, and points read from a
        ' file do not get them.
        Dim xs As New List(Of Double)
        Dim ys As New List(Of Double)
        For i As Long = 0 To PWXMLPointCount - 1
            xs.Add(PWXMLPoints(CInt(i)).GridX)
            ys.Add(PWXMLPoints(CInt(i)).GridY)
        Next
        Return PointInPolygon(xs, ys, X, Y)
    End Function

    ''' <summary>
    ''' True when (Longitude, Latitude) lies inside the outline given by the points.
    ''' </summary>
    Public Function InBoundaryByLatLng(ByVal Longitude As Double, ByVal Latitude As Double) As Boolean
        Dim xs As New List(Of Double)
        Dim ys As New List(Of Double)
        For i As Long = 0 To PWXMLPointCount - 1
            xs.Add(PWXMLPoints(CInt(i)).Longitude)
            ys.Add(PWXMLPoints(CInt(i)).Latitude)
        Next
        Return PointInPolygon(xs, ys, Longitude, Latitude)
    End Function

    ''' <summary>
    ''' Sets the header extents from the points only.
    ''' </summary>
    Public Sub CalMinMaxOfPoints()
        ' Only the points are used. With no points the header extents stay as they were.
        Dim first As Boolean = True
        For i As Long = 0 To PWXMLPointCount - 1
            Extend(PWXMLPoints(CInt(i)).Longitude, PWXMLPoints(CInt(i)).Latitude, first)
        Next
    End Sub

    ''' <summary>
    ''' Sets the header extents from every point, value point, zone, contour and VRT polygon.
    ''' </summary>
    Public Sub CalcExtents()
        ' One first flag is shared by all five loops, so the first coordinate from any collection
        ' seeds the extents. When everything is empty, the header keeps its old extents.
        Dim first As Boolean = True
        For i As Long = 0 To PWXMLPointCount - 1
            Extend(PWXMLPoints(CInt(i)).Longitude, PWXMLPoints(CInt(i)).Latitude, first)
        Next
        For i As Long = 0 To PWXMLPointValues.PointValuesCount - 1
            Extend(PWXMLPointValues.PointValues(CInt(i)).Point.Longitude, PWXMLPointValues.PointValues(CInt(i)).Point.Latitude, first)
        Next
        For i As Long = 0 To PWXMLPolyLineCount - 1
            For j As Long = 0 To PWXMLPolyLine(CInt(i)).NumPoints - 1
                Extend(PWXMLPolyLine(CInt(i)).Points(CInt(j)).Longitude, PWXMLPolyLine(CInt(i)).Points(CInt(j)).Latitude, first)
            Next
        Next
        For i As Long = 0 To PWXMLContourMap.PolygonCount - 1
            For j As Long = 0 To PWXMLContourMap.Polygons(CInt(i)).PointCount - 1
                Extend(PWXMLContourMap.Polygons(CInt(i)).Points(CInt(j)).Longitude, PWXMLContourMap.Polygons(CInt(i)).Points(CInt(j)).Latitude, first)
            Next
        Next
        For i As Long = 0 To PWXMLPolyVRTPolygonsCount - 1
            For j As Long = 0 To PWXMLPolyVRTPolygons(CInt(i)).PointsCount - 1
                Extend(PWXMLPolyVRTPolygons(CInt(i)).Points(CInt(j)).Longitude, PWXMLPolyVRTPolygons(CInt(i)).Points(CInt(j)).Latitude, first)
            Next
        Next
    End Sub

    ''' <summary>
    ''' CalcExtents, then widens the narrower side about the centre so both sides are equal.
    ''' </summary>
    Public Sub CalcSquareExtents()
        ' Extents of X 0..4 and Y 0..2 give half = 2 and centre (2, 1), so Y becomes -1..3 and X
        ' stays 0..4.
        CalcExtents()
        With PWXMLHeader
            Dim half As Double = Math.Max(.MaxX - .MinX, .MaxY - .MinY) / 2
            Dim cx As Double = (.MinX + .MaxX) / 2
            Dim cy As Double = (.MinY + .MaxY) / 2
            .MinX = cx - half
            .MaxX = cx + half
            .MinY = cy - half
            .MaxY = cy + half
        End With
    End Sub

    ''' <summary>
    ''' first is ByRef so the caller's flag clears after the seeding point and the remaining calls
    ''' widen the extents.
    ''' </summary>
    Private Sub Extend(ByVal x As Double, ByVal y As Double, ByRef first As Boolean)
        With PWXMLHeader
            If first Then
                .MinX = x : .MaxX = x : .MinY = y : .MaxY = y
                first = False
            Else
                .MinX = Math.Min(.MinX, x) : .MaxX = Math.Max(.MaxX, x)
                .MinY = Math.Min(.MinY, y) : .MaxY = Math.Max(.MaxY, y)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Even-odd ray test. A closing point equal to the first may be present or not.
    ''' </summary>
    Private Shared Function PointInPolygon(ByVal xs As List(Of Double), ByVal ys As List(Of Double), ByVal x As Double, ByVal y As Double) As Boolean
        ' Each edge the horizontal ray to the right crosses flips the result. For the square
        ' (0,0), (4,0), (4,4), (0,4) and the point (2,2), only the edge at x=4 is crossed, so the
        ' point is inside.
        Dim inside As Boolean = False
        Dim n As Integer = xs.Count
        ' A ring with fewer than three vertices never contains a point.
        If n < 3 Then Return False
        Dim j As Integer = n - 1
        For i As Integer = 0 To n - 1
            ' The first test holds only when the two ends lie on opposite sides of y, so they
            ' differ in Y and the division never meets a zero. Horizontal edges are never counted.
            If ((ys(i) > y) <> (ys(j) > y)) AndAlso (x < (xs(j) - xs(i)) * (y - ys(i)) / (ys(j) - ys(i)) + xs(i)) Then
                inside = Not inside
            End If
            j = i
        Next
        Return inside
    End Function

    ''' <summary>
    ''' An overload for simple-point arrays that copies the first count vertices into lists.
    ''' </summary>
    Private Shared Function AreaHectares(ByVal points() As PWXMLSimplePointType, ByVal count As Long) As Double
        Dim xs As New List(Of Double)
        Dim ys As New List(Of Double)
        For i As Long = 0 To count - 1
            xs.Add(points(CInt(i)).Longitude)
            ys.Add(points(CInt(i)).Latitude)
        Next
        Return AreaHectares(xs, ys)
    End Function

    ''' <summary>
    ''' Shoelace area of the outline projected into the UTM zone of its first point, in ha.
    ''' </summary>
    Private Shared Function AreaHectares(ByVal lons As List(Of Double), ByVal lats As List(Of Double)) As Double
        ' Fewer than three vertices give an area of 0.
        If lons.Count < 3 Then Return 0
        Dim utm As New UTMConvert
        utm.Lon = lons(0)
        utm.Lat = lats(0)
        utm.CalcUTMZone()
        Dim es(lons.Count - 1), ns(lons.Count - 1) As Double
        For i As Integer = 0 To lons.Count - 1
            utm.Lon = lons(i)
            utm.Lat = lats(i)
            utm.LLtoUTM()
            es(i) = utm.UTMEasting
            ns(i) = utm.UTMNorthing
        Next
        Dim sum As Double
        For i As Integer = 0 To lons.Count - 1
            ' The index wraps to vertex 0, which closes the ring. An explicit closing point adds a
            ' zero-length edge that contributes nothing.
            Dim k As Integer = (i + 1) Mod lons.Count
            sum += es(i) * ns(k) - es(k) * ns(i)
        Next
        ' The absolute value makes the vertex order irrelevant, and dividing by 10000 turns square
        ' metres into hectares, so a 100 m square gives 1 ha.
        Return Math.Abs(sum) / 2 / 10000
    End Function

    ''' <summary>
    ''' A point inside the polygon: its centroid when inside, else the middle of the widest inside
    ''' run on the horizontal line through the centroid.
    ''' </summary>
    Private Shared Sub InsidePoint(ByVal xs As List(Of Double), ByVal ys As List(Of Double), ByRef cx As Double, ByRef cy As Double)
        ' This is the shoelace centroid worked directly in longitude and latitude, with no
        ' projection. Here a is twice the signed area.
        Dim a, sx, sy As Double
        For i As Integer = 0 To xs.Count - 1
            Dim k As Integer = (i + 1) Mod xs.Count
            Dim cross As Double = xs(i) * ys(k) - xs(k) * ys(i)
            a += cross
            sx += (xs(i) + xs(k)) * cross
            sy += (ys(i) + ys(k)) * cross
        Next
        ' When the area is zero, as with collinear vertices, the vertex average is used instead.
        If a = 0 Then
            cx = xs.Average()
            cy = ys.Average()
        Else
            cx = sx / (3 * a)
            cy = sy / (3 * a)
        End If
        ' A convex zone's centroid lies inside it, so the search below runs only for shapes such
        ' as a U whose centroid falls in a notch.
        If PointInPolygon(xs, ys, cx, cy) Then Exit Sub

        ' Records where each edge crosses the horizontal line y = cy. Sorted in order, consecutive
        ' pairs bound the inside runs under the even-odd rule.
        Dim crossings As New List(Of Double)
        For i As Integer = 0 To xs.Count - 1
            Dim k As Integer = (i + 1) Mod xs.Count
            If (ys(i) > cy) <> (ys(k) > cy) Then crossings.Add(xs(i) + (cy - ys(i)) * (xs(k) - xs(i)) / (ys(k) - ys(i)))
        Next
        crossings.Sort()
        Dim best As Double = -1
        ' Crossings 0, 1, 3 and 4 give two runs of width 1. The first is kept because the test is
        ' strictly greater, so cx = 0.5. cy is unchanged, and with no crossings cx stays at the
        ' centroid.
        For i As Integer = 0 To crossings.Count - 2 Step 2
            If crossings(i + 1) - crossings(i) > best Then
                best = crossings(i + 1) - crossings(i)
                cx = (crossings(i) + crossings(i + 1)) / 2
            End If
        Next
    End Sub

#End Region

#Region "Dates, names and text"

    Public Function ConvertDateToISODateandTime(ByVal ThisDate As DateTime) As String
        ' Gives seconds precision with no fraction and no zone, so the text does not say whether
        ' the time is local or UTC.
        Return ThisDate.ToString("yyyy-MM-ddTHH:mm:ss", Inv)
    End Function

    Public Function ConvertNowToISODateandTime() As String
        ' Uses local time, and every new point's time stamp comes from here.
        Return ConvertDateToISODateandTime(DateTime.Now)
    End Function

    ''' <summary>
    ''' Reads an ISO 8601 date and time (with or without fraction or zone); DateTime.MinValue
    ''' when the text is not one.
    ''' </summary>
    Public Function ConvertISODateTimeToDateTime(ByVal IsoDateTime As String) As DateTime
        Dim result As DateTime
        ' With RoundtripKind a trailing "Z" gives a UTC DateTime, and text with no zone gives
        ' Unspecified. Anything that does not parse gives MinValue.
        If DateTime.TryParse(IsoDateTime, Inv, DateTimeStyles.RoundtripKind, result) Then Return result
        Return DateTime.MinValue
    End Function

    ''' <summary>
    ''' A new file name for this job: field, operation type, time and a unique suffix, made safe
    ''' for the file system.
    ''' </summary>
    Public Function CreateXMLFileNameOnly() As String
        ' A field "North Field" and an operation "Spraying" give North_Field_Spraying_ followed by
        ' 14 time digits, an underscore and 8 hex digits. The hex digits keep two names made in
        ' the same second apart.
        Dim name As String = PWXMLHeader.FieldName & "_" & PWXMLHeader.OpTypeName & "_" & DateTime.Now.ToString("yyyyMMddHHmmss", Inv) & "_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        For Each c As Char In Path.GetInvalidFileNameChars()
            name = name.Replace(c, "_"c)
        Next
        ' Spaces become underscores after the invalid characters are replaced, and ".xml" is added
        ' last.
        Return name.Replace(" ", "_") & ".xml"
    End Function

    ''' <summary>
    ''' Keeps letters, digits, '+', '-', space and '.'; drops everything else.
    ''' </summary>
    Public Function ValidateXMLString(ByVal xmlstring As String) As String
        ' Nothing is treated as "". IsLetterOrDigit also accepts non-ASCII letters such as "é".
        ' "N-P-K (15%)" becomes "N-P-K 15".
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In If(xmlstring, "")
            If Char.IsLetterOrDigit(c) Or c = "+"c Or c = "-"c Or c = " "c Or c = "."c Then sb.Append(c)
        Next
        Return sb.ToString()
    End Function

#End Region

End Class
