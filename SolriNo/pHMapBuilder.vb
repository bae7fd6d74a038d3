Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.PWContour.Win32
Imports Alriria.Libraries.PWXML.Win32

Public Class pHMapBuilder

    ''' <summary>
    '''     builds a map file from the grid boundary
    ''' </summary>
    Public Shared Function BuildpHMapGrid(customer As CustomerDTO, farm As FarmDTO, field As FieldDTO, sampleResults As ResultTestItemDTO) As MapDTO

        Dim boundaryMaps = MapHandler.GetAllWorkingBoundariesForField(customer, field)
        If boundaryMaps Is Nothing OrElse boundaryMaps.Count = 0 Then Return Nothing
        Dim boundaryFilename = APIFileIO.GetXMLFilenameForMap(boundaryMaps.First)

        'build a samples file, based on the sample points chosen by the user
        Dim sampleXMLFilename As String = FileHelper.TempFolder & "sample.xml"        'filename for the points alone
        ' The samples file has a fixed name, so each build overwrites the previous one. Builds
        ' must not overlap.
        BuildpHXmlFileForSamples(customer, farm, field, sampleResults, sampleXMLFilename)

        'build contour map
        Dim baseMapFilename As String = CreateXMLFilenameWithoutExtention(farm, field, "Contour", "pH")
        Dim mapXMLFilename As String = baseMapFilename & ".xml"
        ' The contour step writes the .grd next to this XML. BuildLimeFrompHMapGrid later finds
        ' that file by swapping the extension.
        CreatepHMapGrid(boundaryFilename, sampleXMLFilename, FileHelper.TempFolder & mapXMLFilename)
        If Not IO.File.Exists(FileHelper.TempFolder & baseMapFilename & ".leg") Then Return Nothing

        'return all 4 filenames that make up the map
        Dim mapFilenames As New List(Of String)
        mapFilenames.Add(FileHelper.TempFolder & mapXMLFilename)
        mapFilenames.Add(FileHelper.TempFolder & baseMapFilename & ".png")
        mapFilenames.Add(FileHelper.TempFolder & baseMapFilename & ".leg")
        mapFilenames.Add(FileHelper.TempFolder & baseMapFilename & ".grd")

        Return APIFileIO.AddMapJobAndFiles(customer, field, mapFilenames, MapDTO.MapTypeEnum.Contour, 0, baseMapFilename, "pH", Nothing)
    End Function

    Public Shared Function BuildpHMapZone(customer As CustomerDTO, farm As FarmDTO, field As FieldDTO, sampleResults As ResultTestItemDTO, associatedMaps As List(Of MapAssociationDTO)) As MapDTO
        Dim boundaryMaps = MapHandler.GetAllWorkingBoundariesForField(customer, field)
        If boundaryMaps Is Nothing OrElse boundaryMaps.Count = 0 Then Return Nothing
        Dim boundaryFilename = APIFileIO.GetXMLFilenameForMap(boundaryMaps.First)

        'build a samples file, based on the sample points chosen by the user
        Dim sampleXMLFilename As String = FileHelper.TempFolder & "sample.xml"        'filename for the points alone
        BuildpHXmlFileForSamples(customer, farm, field, sampleResults, sampleXMLFilename)

        'find a zone map and use it create a pH map
        Dim relatedMap As MapAssociationDTO = associatedMaps.Find(Function(mapAssociation) mapAssociation.RelatedMap.MapType = AssociatedMapDTO.MapTypeEnum.ZONE)
        ' associatedMaps must contain a map of type 2. Find returns Nothing otherwise, and it is
        ' dereferenced here.
        Dim relatedMapDTO = MapHandler.GetMapByMapId(customer, relatedMap.RelatedMap.Id)
        Dim zoneFilename = APIFileIO.GetXMLFilenameForMap(relatedMapDTO)

        Dim baseMapFilename As String = CreateXMLFilenameWithoutExtention(farm, field, "Contour", "pH")
        Dim mapXMLFilename As String = baseMapFilename & ".xml"
        CreatepHMapZone(sampleResults, sampleXMLFilename, zoneFilename, FileHelper.TempFolder & mapXMLFilename)
        If Not IO.File.Exists(FileHelper.TempFolder & baseMapFilename & ".leg") Then Return Nothing

        'return all 3 filenames that make up the map
        Dim mapFilenames As New List(Of String)
        mapFilenames.Add(FileHelper.TempFolder & mapXMLFilename)
        mapFilenames.Add(FileHelper.TempFolder & baseMapFilename & ".png")
        mapFilenames.Add(FileHelper.TempFolder & baseMapFilename & ".leg")

        Return APIFileIO.AddMapJobAndFiles(customer, field, mapFilenames, MapDTO.MapTypeEnum.Contour, 0, baseMapFilename, "pH", Nothing)
    End Function


#Region "Private Methods"

    ''' <summary>
    '''     Builds the PW XML file from a smaple results object. This is used in the contour
    '''     selection code later to generate the map. Messy conversion from one file format
    '''     to another and back again in the end
    ''' </summary>
    Private Shared Sub BuildpHXmlFileForSamples(customer As CustomerDTO, farm As FarmDTO, field As FieldDTO, pHResults As ResultTestItemDTO, sampleXMLFilename As String)
        Dim result As Object

        Dim xml As New PWXML
        xml.PWXMLHeader.CustomerId = customer.Id.ToString
        xml.PWXMLHeader.CustomerName = customer.Name
        xml.PWXMLHeader.FarmId = farm.Id.ToString
        xml.PWXMLHeader.FarmName = farm.Name
        xml.PWXMLHeader.FieldId = field.Id.ToString
        xml.PWXMLHeader.FieldName = field.Name
        xml.PWXMLHeader.OptypeId = PWXMLOperationType.POINTVALUES 'pointvalues
        xml.PWXMLHeader.OpTypeName = "PointValues"
        xml.PWXMLHeader.OpTypeTiedToForm = -1
        xml.AddPointValueColumn("pH")
        For Each resultPoint In pHResults.ResultPoints
            result = xml.AddPointValuePoint(resultPoint.Longitude, resultPoint.Latitude)
            ' Values are rounded to one decimal. Column 0 is the "pH" column added above, and
            ' CreatepHMapGrid selects it by that name.
            xml.SetPointValueValue(result, 0, Math.Round(Convert.ToDouble(resultPoint.PointValue), 1))
        Next
        xml.WriteXMLDataToDisk(sampleXMLFilename, "BBCore", True, "WT3")
    End Sub

    Private Shared Function CorrectBadChars(text As String) As String
        'remove invalid file chars
        CorrectBadChars = text.Replace("&", "").Replace(".", "")
        For Each badChar As Char In IO.Path.GetInvalidFileNameChars()
            CorrectBadChars = CorrectBadChars.Replace(badChar.ToString(), "")
        Next
    End Function

    Private Shared Function CreateXMLFilenameWithoutExtention(farm As FarmDTO, field As FieldDTO, operationType As String, Optional subType As String = Nothing) As String
        Dim fieldXMLFilename As String = CorrectBadChars(farm.Name) & "-"
        fieldXMLFilename &= CorrectBadChars(field.Name) & "-"
        fieldXMLFilename &= operationType & "-"
        If subType IsNot Nothing Then
            fieldXMLFilename &= subType & "-"
        End If
        ' Example: farm "A&B Farms" and field "North.1" give "AB Farms-North1-Contour-pH-"
        ' followed by a 14-digit timestamp. Builds for the same field within the same second share
        ' a name.
        fieldXMLFilename &= Format(Now, "yyyyMMdd") & Format(Now, "HHmmss")
        Return fieldXMLFilename
    End Function

    ''' <summary>
    '''     reads the pH colour bands from the server
    ''' </summary>
    Private Shared Function ReadpHColourValues() As List(Of PhBandDTO)
        'get colours for pH ranges from server
        'NOTE: here we are asking for the users overridden colours

        Dim userContext = CoreSecurity.LoggedInUserContext
        Dim response = ExceptionHandling.HandleRequest(Function() BlackBoxAPI.phControllerApi.GetDefaultPhValues(userContext.Company.Id, userContext.Group.Id), Nothing, True, True)
        ' The bands are chosen by the logged-in user's company and group. A failed request returns
        ' Nothing.
        If Not response.isSuccessful Then Return Nothing
        Return response.getData
    End Function

    ''' <summary>
    ''' Writes the pH colour-range file used by the contour step and returns the band count, which
    ''' becomes the contour colour count. The bands must arrive highest pH first, and there must be
    ''' at least two, because the first band reads the one after it.
    ''' </summary>
    Private Shared Function BuildColourFile(colourFilename As String) As Integer?
        Dim pHBandValues = ReadpHColourValues()
        If pHBandValues Is Nothing Then Return Nothing

        'clear out existing colour ranges before we write new ones
        ColorRanges.ColorRangeList.Clear()

        Dim ColorRange As New ColorRangeType
        ColorRange.Name = "pH"
        ColorRange.NumDecimals = 2 'by default set to 2 decimals for now
        ColorRange.StandardDeviation = 0
        ColorRange.ShowPercentageInResults = True
        ColorRange.ColorRangeMethod = ColorRangeMethodType.STATIC_RANGE
        ColorRange.NumColors = pHBandValues.Count()

        'convert the pH band values to indicies
        Dim lowerValue, upperValue, lastUpperValue As Double
        ' Each band starts 0.05 below its pH value. The first band reaches up to 10.0, each later
        ' band ends 0.01 below the previous band's lower bound, and the last band reaches down to
        ' 0. Example: values 7.0, 6.5 and 6.0 give 6.95–10.0, 6.45–6.94 and 0–6.44.
        For i = 0 To pHBandValues.Count - 1
            Dim pHBand = pHBandValues(i)
            Dim NewIndicyPt As New IndicyType
            NewIndicyPt.RangeColor = ColorTranslator.FromHtml(pHBand.Colour)

            'Sample only - do this from the parent user admin page:
            'pH  Db Value   V. Low   Low  Opt.    Hi   V.High
            '5   50   0 -  150    151 - 190  191 - 260  261 - 300  301+
            '5.5 70   0 -  180    181 - 250  251 - 340  341 - 400  401+
            '6   75   0 -  200    201 - 250  251 - 350  351 - 400  401+
            '6.5 95   0 -  250    251 - 600  601 - 800  801 - 1000 1001+
            '7   170  0 -  300    301 - 800  801 - 1100 1101 - 1400 1401+
            'So, the pH values are shfted half a band down to give a range
            If i = 0 Then
                Dim nextPHBand = pHBandValues(i + 1)
                lowerValue = Math.Round((pHBand.Value - 0.05), 2)
                upperValue = 10.0
            ElseIf i <> pHBandValues.Count - 1 Then
                Dim nextPHBand = pHBandValues(i + 1)
                lowerValue = Math.Round((pHBand.Value - 0.05), 2)
                upperValue = Math.Round((lastUpperValue - 0.01), 2)
            Else
                lowerValue = 0
                upperValue = Math.Round((lastUpperValue - 0.01), 2)
            End If
            ' Despite its name, this holds this band's lower bound, which the next band uses to
            ' set its upper bound.
            lastUpperValue = lowerValue

            NewIndicyPt.LowerValue = lowerValue
            NewIndicyPt.UpperValue = upperValue
            ' Inserting at the front reverses the order, so the indices run from the lowest pH
            ' band up. BuildpHLegendFromColourFile relies on index 0 being the open-ended bottom
            ' band and the last index being the open-ended top band.
            ColorRange.IndicyValues.Insert(0, NewIndicyPt)
        Next
        ColorRanges.ColorRangeList.Add(ColorRange)
        ColorRanges.SaveColorRangesWithFullPath(colourFilename)
        Return pHBandValues.Count()
    End Function

    Private Shared Sub CreatepHMapGrid(boundaryXMLfilename As String, sampleXMLFilename As String, outputXMLFilename As String)
        Dim colorFileName = FileHelper.TempFolder & "colors.txt"
        Dim pHBands As Integer? = BuildColourFile(colorFileName)
        If pHBands Is Nothing Then Return

        Dim PWGrid As New PWContour
        PWGrid.BoundaryFile = boundaryXMLfilename
        PWGrid.InputFile = sampleXMLFilename
        PWGrid.FilterPercentage = 0
        PWGrid.DataColumn = "pH"
        PWGrid.ColourCount = pHBands
        PWGrid.SizeFilter = 0
        PWGrid.Central3ColourPercentage = 0.0
        PWGrid.MostAgressiveFilter = False
        PWGrid.OutputFile = outputXMLFilename
        PWGrid.ColorRangeFileName = colorFileName

        'execute the contour mapping
        If PWGrid.GStatRunInverseDistance(FileHelper.GStatFolder) Then 'no deleting of gstat var for pcirde method it causes to error :)
            Snapshot.CreateSnapshotFromPWXMLUsingMercator(PWGrid.OutputFile, PWGrid.InputFile, 1000, 1000, True, "pH", Color.Red, "", Nothing)
            BuildpHLegendFromColourFile(outputXMLFilename)
        Else
            Throw New InvalidOperationException("Interpolation of the pH map failed.")
        End If
    End Sub

    Private Shared Sub BuildpHLegendFromColourFile(phXMLFilename As String)
        'add values to maps legend info 
        Dim phLegend As New SnapshotLegend(False)
        ' FindColorRangeByName returns -1 when no "pH" range is loaded. In that case an empty
        ' legend file is still written.
        Dim pHVarNo As Int16 = ColorRanges.FindColorRangeByName("pH")
        If pHVarNo <> -1 Then
            ' This walks from the top band down, so the legend lists the highest pH first.
            For i = ColorRanges.ColorRangeList(pHVarNo).IndicyValues.Count - 1 To 0 Step -1
                Dim DisplayString As String = ""
                If i = 0 Then
                    ' The bottom band's own lower bound is 0, so its label uses the lower bound of
                    ' the band above it, shown as "< value".
                    DisplayString = "< " & Math.Round(ColorRanges.ColorRangeList(pHVarNo).IndicyValues(i + 1).LowerValue, ColorRanges.ColorRangeList(pHVarNo).NumDecimals).ToString("0.0")

                ElseIf i = ColorRanges.ColorRangeList(pHVarNo).IndicyValues.Count - 1 Then
                    DisplayString = Math.Round(ColorRanges.ColorRangeList(pHVarNo).IndicyValues(i).LowerValue, ColorRanges.ColorRangeList(pHVarNo).NumDecimals).ToString("0.0") & " > "

                Else
                    ' The upper bound has no "0.0" format, so it shows with up to NumDecimals
                    ' digits, for example 6.94.
                    DisplayString = Math.Round(ColorRanges.ColorRangeList(pHVarNo).IndicyValues(i).LowerValue, ColorRanges.ColorRangeList(pHVarNo).NumDecimals).ToString("0.0") & _
                        " - " & Math.Round(ColorRanges.ColorRangeList(pHVarNo).IndicyValues(i).UpperValue, ColorRanges.ColorRangeList(pHVarNo).NumDecimals).ToString

                End If
                phLegend.AddNewTextAndColor(DisplayString, ColorRanges.ColorRangeList(pHVarNo).IndicyValues(i).RangeColor)
            Next
        End If
        phLegend.WriteLegendFile(phLegend.LegendFileNameFromFilename(phXMLFilename))
    End Sub

    ''' <summary>
    ''' Maps a pH value to the hex colour of the band it falls in, without the leading '#'. Bands
    ''' must be ordered highest pH first, as in BuildColourFile. A value outside every band, such as
    ''' one above 10, falls through to black.
    ''' </summary>
    Private Shared Function CalculateColourFrompHValue(phValue As Single, phBandValues As List(Of PhBandDTO)) As String
        'calculate the ranges 
        For i = 0 To phBandValues.Count - 1
            Dim pHBand = phBandValues(i)

            Dim lowerpHValue As Single
            Dim upperpHValue As Single
            ' In VB, a variable declared without an initializer inside a loop keeps its value
            ' between iterations. So this still holds the previous band's lower bound when the
            ' next band is processed.
            Dim lastUpperPhValue As Single

            'Sample only - do this from the parent user admin page:
            'pH  Db Value   V. Low   Low  Opt.    Hi   V.High
            '5   50   0 -  150    151 - 190  191 - 260  261 - 300  301+
            '5.5 70   0 -  180    181 - 250  251 - 340  341 - 400  401+
            '6   75   0 -  200    201 - 250  251 - 350  351 - 400  401+
            '6.5 95   0 -  250    251 - 600  601 - 800  801 - 1000 1001+
            '7   170  0 -  300    301 - 800  801 - 1100 1101 - 1400 1401+
            'So, the pH values are shfted half a band down to give a range
            If i = 0 Then
                Dim nextPHBand = phBandValues(i + 1)
                lowerpHValue = Math.Round((pHBand.Value - 0.05), 2)
                upperpHValue = 10.0
            ElseIf i <> phBandValues.Count - 1 Then
                Dim nextPHBand = phBandValues(i + 1)
                lowerpHValue = Math.Round((pHBand.Value - 0.05), 2)
                upperpHValue = lastUpperPhValue - 0.01
            Else
                lowerpHValue = 0
                upperpHValue = lastUpperPhValue - 0.01
            End If
            lastUpperPhValue = lowerpHValue

            If Math.Round(phValue, 2) >= Math.Round(lowerpHValue, 2) And Math.Round(phValue, 2) <= Math.Round(upperpHValue, 2) Then
                Return pHBand.Colour.Replace("#", "")
            End If
        Next

        'fall thru default - return black
        Return "000000"
    End Function

    Private Shared Sub CreatepHMapZone(pHResults As ResultTestItemDTO, sampleXMLFilename As String, zoneXMLFilename As String, outputXMLFilename As String)
        ' The band list is read here to colour the zones, and the colour file below is still built
        ' because the legend is taken from it.
        Dim pHBandValues = ReadpHColourValues()
        If pHBandValues Is Nothing Then Return

        'create the colour file as reference
        Dim colorFileName = FileHelper.TempFolder & "colors.txt"
        BuildColourFile(colorFileName)

        'read the zone map
        Dim PWzones As New PWXML
        If PWzones.LoadXMLFile(zoneXMLFilename) Then
            PWzones.ReadBackgroundMap()

            'What we need to do is create a contour map by applying values to those in Zone Map.
            PWzones.AddContourMapColumn("pH") ' Add conmtour map column for N
            PWzones.ConvertZoneMapHeaderToThisContourMapHeader() ' Copy heder from Fert map.

            Dim InZone As Object
            For Each result In pHResults.ResultPoints
                InZone = PWzones.WhichZoneAmIIn(result.Longitude, result.Latitude)
                ' -1 means the sample lies outside every zone, and that sample is skipped.
                If InZone <> -1 Then
                    PWzones.ConvertZoneMapToContourNutrientMap(InZone, result.PointValue, CalculateColourFrompHValue(result.PointValue, pHBandValues))
                End If
            Next

            PWzones.WriteXMLDataToDisk(outputXMLFilename, "BBCore", True, "WT3")
            Snapshot.CreateSnapshotFromPWXMLUsingMercator(outputXMLFilename, sampleXMLFilename, 1000, 1000, True, "pH", Color.Red, "", Nothing)
            BuildpHLegendFromColourFile(outputXMLFilename)

        End If
    End Sub

    ''' <summary>
    '''     creates a matching pH filename from a lime filename
    ''' </summary>
    ''' <param name="YieldFilename"></param>
    ''' <param name="postfix">additional postfix to add such as year number (yr1, yr2..)</param>
    ''' <returns></returns>
    Public Shared Function BuildLimeMapFilenameFrompHFilename(YieldFilename As String, postfix As String) As String
        ' Every ".xml" in the name is replaced. Example: "x-pH.xml" with "yr1" becomes
        ' "x-pH-limeyr1.xml".
        BuildLimeMapFilenameFrompHFilename = YieldFilename.Replace(".xml", "-lime" & postfix & ".xml")
    End Function

#End Region


    ''' <summary>
    '''     create the lime plan as well here - so we do not buildback all the big ranges later..
    '''     returns the filenames of the files as a list of strings
    ''' </summary>
    Public Shared Function BuildLimeForGridResults(customer As CustomerDTO, farm As FarmDTO, field As FieldDTO, pHMap As MapDTO, vrTemplate As VRTemplateDTO) As List(Of LimeJobSummaryData)
        Dim boundaryMaps = MapHandler.GetAllWorkingBoundariesForField(customer, field)
        If boundaryMaps Is Nothing OrElse boundaryMaps.Count = 0 Then Return Nothing
        Dim boundaryFilename = APIFileIO.GetXMLFilenameForMap(boundaryMaps.First)
        Dim pHFilename = APIFileIO.GetXMLFilenameForMap(pHMap)
        BuildLimeForGridResults = BuildLimeFrompHMapGrid(customer, field, boundaryFilename, pHFilename, vrTemplate, boundaryMaps.First)
    End Function

    Public Shared Function BuildLimeForZoneResults(customer As CustomerDTO, farm As FarmDTO, field As FieldDTO, pHMap As MapDTO, vrTemplate As VRTemplateDTO) As List(Of LimeJobSummaryData)
        Dim boundaryMaps = MapHandler.GetAllWorkingBoundariesForField(customer, field)
        If boundaryMaps Is Nothing OrElse boundaryMaps.Count = 0 Then Return Nothing
        Dim boundaryFilename = APIFileIO.GetXMLFilenameForMap(boundaryMaps.First)
        Dim pHFilename = APIFileIO.GetXMLFilenameForMap(pHMap)
        BuildLimeForZoneResults = BuildLimeFrompHMapZone(customer, field, boundaryFilename, pHFilename, vrTemplate)
    End Function

#Region "Create lime plan from a grid pH map - Lime"

    Private Shared Function ConvertpHContourMapToLimeApplicationPWXML(phFilename As String) As PWXML
        Dim phXML As New PWXML

        'load up the fertiliser application
        If Not phXML.LoadXMLFile(phFilename) Then Return Nothing

        'read the contour map data
        phXML.ReadContourMapJob()

        'change some headers so we can use it for limeapplication instead
        phXML.PWXMLHeader.OptypeId = PWXMLOperationType.VARIABLERATEAPPLICATION
        phXML.PWXMLHeader.OpTypeName = "VRT- Lime"
        phXML.PWXMLHeader.OpSubtypename = "Lime"

        'now remove all the polygons - we're going to rebuild them again
        phXML.PWXMLContourMap.PolygonCount = 0
        ReDim phXML.PWXMLContourMap.Polygons(0)
        phXML.PWXMLContourMap.ValueCount = 0
        ReDim phXML.PWXMLContourMap.ValueNames(0)

        phXML.ClearShapeVRTPolygons()

        'build the vrt bands for the one product
        phXML.PWXMLPolyVRTRateColumnNames(0) = "Lime"

        ConvertpHContourMapToLimeApplicationPWXML = phXML
    End Function

    ''' <summary>
    ''' Returns the index of the new VRT polygon so the caller can measure its area. The legend must
    ''' already hold its bands for the colour lookup.
    ''' </summary>
    Private Shared Function AddPointsAndLimeValueToNewPolygon(limeXml As PWXML, points() As BoundaryCellCoord, limeRate As Double, legend As SnapshotLegend, cellNo As Integer) As Long
        Dim vrtPoly As Long
        Dim colour As String
        Dim p As Int32

        'add the polygon to the VRT poly list
        vrtPoly = limeXml.AddShapeVRTPolygon

        'add  points to VRT list
        For p = 0 To points.Length - 1
            limeXml.AddShapeVRTPoint(vrtPoly, points(p).X, points(p).Y) ' convert coord into double.
        Next

        'add lime to the polygon
        limeXml.AddRateToShapeVRTPolygon(vrtPoly, limeRate, cellNo, 0, 0, 0, 0)

        'set the colour
        colour = legend.GetColourForValue(limeRate)

        'add the lime rate colour to polygon
        limeXml.SetShapeVRTPolygonColour(vrtPoly, colour)

        Return vrtPoly
    End Function

    ''' <summary>
    ''' Returns rate × area of the new polygon, which is the product applied to that zone.
    ''' </summary>
    Private Shared Function AddPointsAndLimeValueToNewPolygon(limeXml As PWXML, contourPolygon As PWXMLContourMapPolygonType, limeRate As Double, legend As SnapshotLegend, cellNo As Integer) As Single
        Dim vrtPoly As Long
        Dim colour As String

        'add the polygon to the VRT poly list
        vrtPoly = limeXml.AddShapeVRTPolygon

        'add contour map points to VRT list
        For p = 0 To contourPolygon.PointCount - 1
            limeXml.AddShapeVRTPoint(vrtPoly, contourPolygon.Points(p).Longitude, contourPolygon.Points(p).Latitude) ' convert coord into double.
        Next

        'add lime to the polygon
        limeXml.AddRateToShapeVRTPolygon(vrtPoly, limeRate, cellNo, 0, 0, 0, 0)

        'set the colour
        colour = legend.GetColourForValue(limeRate)

        'add the lime rate colour to polygon
        limeXml.SetShapeVRTPolygonColour(vrtPoly, colour)

        'calc the product for the polygon and return it to the calling function
        Dim areaSize As Double = limeXml.CalcVRTPolySize(vrtPoly)
        Return limeRate * areaSize
    End Function


    ''' <summary>
    '''     writes out the new lime application xml generated from the ph xml
    ''' </summary>
    ''' <param name="limeXml"></param>
    ''' <param name="fieldSize"></param>
    ''' <param name="filename"></param>
    Private Shared Sub WriteLimeXML(limeXml As PWXML, totalLime As Single, fieldSize As Single, filename As String, legend As SnapshotLegend, Optional boundaryGrid As BoundaryGridHelper = Nothing)
        'update the header with the total lime
        limeXml.AddNoteAndResultAsText("TotalProduct", Math.Round(totalLime, 3).ToString)
        limeXml.AddNoteAndResultAsText("FieldSize", Math.Round(fieldSize, 3).ToString)

        'write to disk
        limeXml.WriteXMLDataToDisk(filename, "BBCore", True, "WT3")

        If boundaryGrid IsNot Nothing Then
            ' Writes the grid values beside the XML. Only the grid path passes a grid, which is
            ' why only its job lists a .gdv file.
            boundaryGrid.WriteGridValuesToFile(filename)
        End If

        'create a snapshot image from the xml
        Snapshot.CreateSnapshotFromPWXMLUsingMercator(filename, "", 1000, 1000, False, "Lime", Color.AliceBlue, "", Nothing)

        'write the corresponding legend file for this particular radius map image
        legend.WriteLegendFile(legend.LegendFileNameFromFilename(filename))
    End Sub

    Private Shared Function UpdateLimeJobFromGrid(customer As CustomerDTO, field As FieldDTO, limeFilename As String, layerName As String) As JobDTO
        ' The lime filename already points into the temp folder. Only its base name is reused, to
        ' list the sibling files written by WriteLimeXML.
        Dim baseName As String = IO.Path.GetFileNameWithoutExtension(limeFilename)

        Dim jobFilenames As New List(Of String)
        jobFilenames.Add(FileHelper.TempFolder & baseName & ".xml")
        jobFilenames.Add(FileHelper.TempFolder & baseName & ".png")
        jobFilenames.Add(FileHelper.TempFolder & baseName & ".leg")
        jobFilenames.Add(FileHelper.TempFolder & baseName & ".gdv")
        jobFilenames.Add(FileHelper.TempFolder & baseName & ".ext")
        Return APIFileIO.AddJobAndFiles(customer, field, jobFilenames, JobDTO.JobTypeEnum.Variable, JobDTO.StatusEnum.Completed, baseName, layerName, 7, CoreSecurity.LoggedInUserContext.Id, Nothing, Nothing)

    End Function

    Private Shared Function UpdateLimeJobFromZone(customer As CustomerDTO, field As FieldDTO, limeFilename As String, layerName As String) As JobDTO
        Dim baseName As String = IO.Path.GetFileNameWithoutExtension(limeFilename)

        Dim jobFilenames As New List(Of String)
        jobFilenames.Add(FileHelper.TempFolder & baseName & ".xml")
        jobFilenames.Add(FileHelper.TempFolder & baseName & ".png")
        jobFilenames.Add(FileHelper.TempFolder & baseName & ".leg")
        jobFilenames.Add(FileHelper.TempFolder & baseName & ".ext")
        Return APIFileIO.AddJobAndFiles(customer, field, jobFilenames, JobDTO.JobTypeEnum.Variable, JobDTO.StatusEnum.Completed, baseName, layerName, 7, CoreSecurity.LoggedInUserContext.Id, Nothing, Nothing)

    End Function

    ''' <summary>
    '''     Actually creates the lime application xml and map from the lime map grid.
    ''' </summary>
    ''' <param name="BoundaryXMLFileName"></param>
    ''' <param name="pHXMLFilename"></param>
    ''' <param name="vrTemplate"></param>
    ''' <returns>the summaries of the lime jobs created</returns>
    Private Shared Function BuildLimeFrompHMapGrid(customer As CustomerDTO, field As FieldDTO, BoundaryXMLFileName As String, pHXMLFilename As String, _
                                                   vrTemplate As VRTemplateDTO, boundaryMap As MapDTO) As List(Of LimeJobSummaryData)
        Dim totalLime1 As Single = 0
        Dim totalLime2 As Single = 0
        Dim cellLime1 As Single = 0
        Dim cellLimeExtra As Single = 0
        Dim pointNo As Int64
        Dim lime1Rate As Double
        Dim extraLimeRate As Double

        Dim allLime1Rates As New List(Of Double)
        Dim allLimeExtraRates As New List(Of Double)
        Dim allRanges = BuildFullVrRange(vrTemplate)

        'read in the field size needed by the PW objects (yuck yuck)
        Dim totalFieldSize As Double
        Dim pwXML As New PWXML
        If pwXML.LoadXMLFile(BoundaryXMLFileName) Then
            pwXML.ReadWholeJob()
            totalFieldSize = pwXML.CalcAreaOfPolygon
        End If

        'read the grid value file in memory - so we can find the values in any cell quickly later
        Dim pHData As New PointData
        ' This reads the .grd file written next to the grid pH map. Only grid pH maps have one, so
        ' this path cannot take a zone pH map.
        pHData.ReadGridValues(pHXMLFilename.Replace(".xml", ".grd"), BoundaryXMLFileName)

        Dim gridBoundryHelper As BoundaryGridHelper = MapHandler.BuildAndUploadBoundaryGrid(customer, boundaryMap, BoundaryXMLFileName)
        Dim cellSizeM As Single = gridBoundryHelper.GridCellSizeM

        'loop through all points in the ph grid and find the cells that are empty and set
        'them to the value of the surrounding cells. We dont actually care about the values
        'here really - just need to fill the grid up if the points we originally recorded
        'are fed into it. Once the grid is full, we create a whole new grid based on that
        'grid but this time with lime values rather than N, P and K.
        For pointNo = 0 To pHData.PointValues.Count - 1
            ' Each pH grid point is dropped into the cell that contains it. Cells may receive
            ' several points or none; the next two steps average the values and then fill the
            ' empty cells from their neighbours, so every cell has a pH before rates are worked
            ' out.
            gridBoundryHelper.SetCellValueFromLatLong(pHData.PointValues(pointNo).GPSx, pHData.PointValues(pointNo).GPSy, pHData.PointValues(pointNo).Value)
        Next

        'average the values in the grid helper cells to get a single N, P and K value
        gridBoundryHelper.FinallyAverageAllValues()

        'find all the empty cells in the grid and set them using the surrounding cell values
        gridBoundryHelper.ScanForCellsWithNoValuesAndUseNearestNeighbourToCorrect()

        'load the ducks into the pw xml object
        Dim limeXML1 = ConvertpHContourMapToLimeApplicationPWXML(pHXMLFilename)
        Dim limeXML2 = ConvertpHContourMapToLimeApplicationPWXML(pHXMLFilename)

        'write the finished lime grid to disk
        Dim limeXMLFilename1 As String = FileHelper.TempFolder & IO.Path.GetFileNameWithoutExtension(limeXML1.CreateXMLFileNameOnly()) & "-yr1.xml"
        Dim limeXMLFilename2 As String = FileHelper.TempFolder & IO.Path.GetFileNameWithoutExtension(limeXML2.CreateXMLFileNameOnly) & "-yr2.xml"

        'Here we are creating a legend based on the lime rates.
        Dim legend As New SnapshotLegend(False)
        legend.ClearAll()
        For Each vrtBand2 In vrTemplate.VrtBands
            ' Bands above the maximum rate are left out, because year 1 never exceeds it.
            If vrtBand2.Rate <= vrTemplate.MaxLimeRate Then
                legend.colors.Add(ColorTranslator.FromHtml(vrtBand2.Colour))
                legend.values.Add(CType(vrtBand2.Rate, Single))
                legend.text.Add(vrtBand2.Rate.ToString)
            End If
        Next

        'Here we calc the second years lime map which only has the extra lime rates.
        Dim legend2 As New SnapshotLegend(False)
        legend2.ClearAll()
        ' Year 2 cells that need no extra lime get the first band's colour, labelled "0".
        legend2.colors.Add(ColorTranslator.FromHtml(vrTemplate.VrtBands.First.Colour))
        legend2.values.Add(CType(vrTemplate.VrtBands.First.Rate, Single))
        legend2.text.Add("0")

        'Create the lime tree for year 1
        For pointNo = 0 To gridBoundryHelper.GridCells.Count - 1
            ' Cells with all corners outside the boundary get no polygon and add nothing to the
            ' totals or rate lists.
            If gridBoundryHelper.CalcAllPointsOutsideBoundaryForThisCell(pointNo) = False Then
                lime1Rate = CalcLimeRateFrompH(CType(gridBoundryHelper.GridCells(pointNo).CellValue, Single), allRanges)
                extraLimeRate = 0
                If lime1Rate < 0 Then
                    lime1Rate = 0
                End If
                ' Any rate above the template maximum is split across two years. Year 1 is capped
                ' at the maximum and the excess goes to year 2. Example: a maximum of 5 and a
                ' computed rate of 7.5 give 5 in year 1 and 2.5 in year 2.
                If lime1Rate > vrTemplate.MaxLimeRate Then
                    extraLimeRate = lime1Rate - vrTemplate.MaxLimeRate
                    lime1Rate = vrTemplate.MaxLimeRate
                    ' "000000" means legend2 has no entry for this extra rate. A new entry takes
                    ' the colour of the template band at the current legend length, so the
                    ' template needs more bands than there are distinct extra rates.
                    If legend2.GetColourForValue(extraLimeRate) = "000000" Then
                        Dim colorCounter As Integer = legend2.colors.Count
                        legend2.AddNewTextValueAndColour(extraLimeRate.ToString, extraLimeRate, ColorTranslator.FromHtml(vrTemplate.VrtBands(colorCounter).Colour))
                    End If
                End If
                ' Every cell not wholly outside the boundary adds a rate to both lists, including
                ' zeros. The year 2 minimum and average therefore cover the whole field. Min, Max
                ' and Average need at least one such cell.
                allLime1Rates.Add(lime1Rate)
                allLimeExtraRates.Add(extraLimeRate)

                'be sure to get the cells corner, in case we need to clip it later 
                Dim cellCoords() As BoundaryCellCoord = gridBoundryHelper.GetCoordsOfCell(pointNo)

                'if some of the cell poly is inside we clip, but if it is completely contained then we dont 
                If gridBoundryHelper.CalcAllPointsInsideBoundaryForThisCell(pointNo) = False Then
                    Dim newCellCoords() As BoundaryCellCoord = ClipperHelper.ClipVRTSquareToBoundary(pwXML, cellCoords)
                    If newCellCoords IsNot Nothing Then
                        cellCoords = newCellCoords
                    End If
                End If

                'add lime rate as a polygon and record the last polygon index
                Dim newPolyCount1 As Long = AddPointsAndLimeValueToNewPolygon(limeXML1, cellCoords, lime1Rate, legend, pointNo)
                AddPointsAndLimeValueToNewPolygon(limeXML2, cellCoords, extraLimeRate, legend2, pointNo)

                'calculate the total lime for the cell (lime rate * area)
                'recalc the AreaM2 value - but in pw xml again. We had to do it the hard way as the ph values come from
                'results 2 service that has no understanding of the webcore polygon so we cannot use this value there.
                Dim cellAreaM2 As Double = limeXML1.CalcAreaOfVRTPolygon(newPolyCount1)

                'store the total lime so we can write it to the file headers - used in the summary reports later
                cellLime1 = lime1Rate * cellAreaM2
                totalLime1 = totalLime1 + cellLime1

                cellLimeExtra = extraLimeRate * cellAreaM2
                totalLime2 = totalLime2 + cellLimeExtra
            End If
        Next

        ' Merging happens after the totals are summed, so the totals come from the individual
        ' cells.
        If Settings.MergeVRTCells Then
            limeXML1 = ClipperHelper.MergeVRTCells(limeXML1)
        End If

        Dim limeFiles As New List(Of LimeJobSummaryData)
        Dim lime1File As New LimeJobSummaryData
        WriteLimeXML(limeXML1, totalLime1, totalFieldSize, limeXMLFilename1, legend, gridBoundryHelper)
        lime1File.Job = UpdateLimeJobFromGrid(customer, field, limeXMLFilename1, "Lime Year 1")
        lime1File.TotalLime = totalLime1
        lime1File.LimeTemplateId = vrTemplate.Id
        lime1File.MinRate = allLime1Rates.Min
        lime1File.MaxRate = allLime1Rates.Max
        lime1File.AvgRate = allLime1Rates.Average
        lime1File.Year = 1
        limeFiles.Add(lime1File)

        ' A year 2 job is created only when some cell needed more than the maximum rate.
        If totalLime2 > 0 Then
            If Settings.MergeVRTCells Then
                limeXML2 = ClipperHelper.MergeVRTCells(limeXML2)
            End If
            Dim lime2File As New LimeJobSummaryData
            WriteLimeXML(limeXML2, totalLime2, totalFieldSize, limeXMLFilename2, legend2, gridBoundryHelper)
            lime2File.Job = UpdateLimeJobFromGrid(customer, field, limeXMLFilename2, "Lime Year 2")
            lime2File.TotalLime = totalLime2
            lime2File.LimeTemplateId = vrTemplate.Id
            lime2File.MinRate = allLimeExtraRates.Min
            lime2File.MaxRate = allLimeExtraRates.Max
            lime2File.AvgRate = allLimeExtraRates.Average
            lime2File.Year = 2
            limeFiles.Add(lime2File)
        End If

        Return limeFiles
    End Function

#End Region

#Region "Create lime plan from a zone pH map - Zone (in 2 years)"

    ''' <summary>
    ''' The contour polygons are kept because BuildLimeFrompHMapZone rebuilds each zone from them as
    ''' a VRT polygon.
    ''' </summary>
    Private Shared Function ConvertpHContourMapToLimeZonePWXML(phXMLFilename As String) As PWXML
        Dim phXml As New PWXML
        If Not phXml.LoadXMLFile(phXMLFilename) Then Return Nothing
        phXml.ReadContourMapJob()

        'change some headers so we can use it for limeapplication instead
        phXml.PWXMLHeader.OptypeId = PWXMLOperationType.VARIABLERATEAPPLICATION
        phXml.PWXMLHeader.OpTypeName = "VRT- Lime"
        phXml.PWXMLHeader.OpSubtypename = "Lime"

        phXml.ClearShapeVRTPolygons()

        'build the vrt bands for the one product
        phXml.PWXMLPolyVRTRateColumnNames(0) = "Lime"

        Return phXml
    End Function

    Public Shared Function BuildLimeFrompHMapZone(customer As CustomerDTO, field As FieldDTO, BoundaryXMLFilename As String, _
                                                  pHXMLFilename As String, vrTemplate As VRTemplateDTO) As List(Of LimeJobSummaryData)
        Dim totalLime1 As Single = 0
        Dim totalLime2 As Single = 0
        Dim lime1Rate As Double
        Dim extraLimeRate As Double
        Dim allLime1Rates As New List(Of Double)
        Dim allLimeExtraRates As New List(Of Double)
        Dim allRanges = BuildFullVrRange(vrTemplate)

        'read in the field size needed by the PW objects (yuck yuck)
        Dim totalFieldSize As Double
        Dim pwXML As New PWXML
        If pwXML.LoadXMLFile(BoundaryXMLFilename) Then
            pwXML.ReadWholeJob()
            totalFieldSize = pwXML.CalcAreaOfPolygon
        End If

        'load up the ph and create templates for use in lime maps
        Dim limePWXMLYr1 = ConvertpHContourMapToLimeZonePWXML(pHXMLFilename) 'this loads up the fertiliser application and 
        Dim limePWXMLYr2 = ConvertpHContourMapToLimeZonePWXML(pHXMLFilename) 'this loads up the fertiliser application and 

        Dim limeMapYr1Filename As String = FileHelper.TempFolder & BuildLimeMapFilenameFrompHFilename(IO.Path.GetFileName(pHXMLFilename), "yr1")
        Dim limeMapYr2Filename As String = FileHelper.TempFolder & BuildLimeMapFilenameFrompHFilename(IO.Path.GetFileName(pHXMLFilename), "yr2")

        'Here we are creating a legend based on the lime rates.
        Dim legend As New SnapshotLegend(False)
        legend.ClearAll()
        For Each vrtBand2 In vrTemplate.VrtBands
            If vrtBand2.Rate <= vrTemplate.MaxLimeRate Then
                legend.colors.Add(ColorTranslator.FromHtml(vrtBand2.Colour))
                legend.values.Add(CType(vrtBand2.Rate, Single))
                legend.text.Add(vrtBand2.Rate.ToString)
            End If
        Next

        'Here we calc the second years lime map which only has the extra lime rates.
        Dim legend2 As New SnapshotLegend(False)
        legend2.ClearAll()
        legend2.colors.Add(ColorTranslator.FromHtml(vrTemplate.VrtBands.First.Colour))
        legend2.values.Add(CType(vrTemplate.VrtBands.First.Rate, Single))
        legend2.text.Add("0")

        Dim legend3 As New SnapshotLegend(False)
        legend3.colors.Clear()
        legend3.text.Clear()

        'Create the lime tree for year 1
        For zoneNo = 0 To limePWXMLYr1.PWXMLContourMap.Polygons.Count - 1
            lime1Rate = CalcLimeRateFrompH(limePWXMLYr1.PWXMLContourMap.Polygons(zoneNo).Values(0), allRanges)
            extraLimeRate = 0
            If lime1Rate < 0 Then
                lime1Rate = 0
            End If
            If lime1Rate > vrTemplate.MaxLimeRate Then
                extraLimeRate = lime1Rate - vrTemplate.MaxLimeRate
                lime1Rate = vrTemplate.MaxLimeRate
                If legend2.GetColourForValue(extraLimeRate) = "000000" Then
                    Dim colorCounter As Integer = legend2.colors.Count
                    legend2.AddNewTextValueAndColour(extraLimeRate.ToString, extraLimeRate, ColorTranslator.FromHtml(vrTemplate.VrtBands(colorCounter).Colour))
                End If
            End If
            allLime1Rates.Add(lime1Rate)
            allLimeExtraRates.Add(extraLimeRate)

            ' The overload that takes a contour polygon returns rate × polygon area, so the totals
            ' build up here.
            totalLime1 = totalLime1 + AddPointsAndLimeValueToNewPolygon(limePWXMLYr1, limePWXMLYr1.PWXMLContourMap.Polygons(zoneNo), lime1Rate, legend, zoneNo)
            totalLime2 = totalLime2 + AddPointsAndLimeValueToNewPolygon(limePWXMLYr2, limePWXMLYr1.PWXMLContourMap.Polygons(zoneNo), extraLimeRate, legend2, zoneNo)
        Next

        Dim limeFiles As New List(Of LimeJobSummaryData)
        Dim lime1File As New LimeJobSummaryData
        WriteLimeXML(limePWXMLYr1, totalLime1, totalFieldSize, limeMapYr1Filename, legend)
        lime1File.Job = UpdateLimeJobFromZone(customer, field, limeMapYr1Filename, "Lime Year 1")
        lime1File.TotalLime = totalLime1
        lime1File.LimeTemplateId = vrTemplate.Id
        lime1File.MinRate = allLime1Rates.Min
        lime1File.MaxRate = allLime1Rates.Max
        lime1File.AvgRate = allLime1Rates.Average
        lime1File.Year = 1
        limeFiles.Add(lime1File)

        If totalLime2 > 0 Then
            Dim lime2File As New LimeJobSummaryData
            WriteLimeXML(limePWXMLYr2, totalLime2, totalFieldSize, limeMapYr2Filename, legend2)
            lime2File.Job = UpdateLimeJobFromZone(customer, field, limeMapYr2Filename, "Lime Year 2")
            lime2File.TotalLime = totalLime2
            lime2File.LimeTemplateId = vrTemplate.Id
            lime2File.MinRate = allLimeExtraRates.Min
            lime2File.MaxRate = allLimeExtraRates.Max
            lime2File.AvgRate = allLimeExtraRates.Average
            lime2File.Year = 2
            limeFiles.Add(lime2File)
        End If

        Return limeFiles
    End Function

#End Region

#Region "Calc lime application from pH"

    Public Shared Sub TestpH()
        CalcLimeRateFrompH(7, LimeProducts.LimeProductList.Count - 1)
        ' The loop variable is a Double, so adding 0.1 accumulates error. Rounding to one decimal
        ' brings each value back to a tenth.
        For pHValue = 0 To 9 Step 0.1
            CalcLimeRateFrompH(Math.Round(pHValue, 1), LimeProducts.LimeProductList.Count - 1)
        Next
    End Sub

    ''' <summary>
    ''' Returns the rate of the first range whose bounds contain the pH, comparing at 2 decimals. A
    ''' pH of 0 is treated as no reading and gives rate 0, as does a pH outside every range.
    ''' </summary>
    Private Shared Function CalcLimeRateFrompH(pHValue As Single, fullRange As List(Of VRFullRange)) As Double
        If pHValue = 0 Then
            Return 0
        End If

        For Each indexRange In fullRange
            If Math.Round(pHValue, 2) >= Math.Round(indexRange.LowerValue, 2) And Math.Round(pHValue, 2) <= Math.Round(indexRange.UpperValue, 2) Then
                Return indexRange.Rate
            End If
        Next

        Return 0
    End Function

    ''' <summary>
    ''' Turns template bands into pH ranges. Bands must be ordered highest pH first, and there must
    ''' be at least two, because the first band reads the next band's pH. Each range starts at the
    ''' midpoint between its band and the next one.
    ''' </summary>
    Public Shared Function BuildFullVrRange(limeTemplate As VRTemplateDTO) As List(Of VRFullRange)
        BuildFullVrRange = New List(Of VRFullRange)
        For indRangeCounter = 0 To limeTemplate.VrtBands.Count - 1
            Dim thisLimeBand As VRTBandDTO = limeTemplate.VrtBands(indRangeCounter)
            Dim nextLimeBand As VRTBandDTO = If(indRangeCounter < limeTemplate.VrtBands.Count - 1, limeTemplate.VrtBands(indRangeCounter + 1), Nothing)
            Dim aVrFullRange As New VRFullRange
            Dim lastColorRange As VRFullRange = If(BuildFullVrRange.Count > 0, BuildFullVrRange.Last, Nothing)
            aVrFullRange.Colour = ColorTranslator.FromHtml(thisLimeBand.Colour)
            aVrFullRange.Rate = thisLimeBand.Rate
            If indRangeCounter = 0 Then
                ' Example: band pH values 6.5, 6.0 and 5.5 with rates 0, 2 and 4 give 6.25–10.0 at
                ' rate 0, 5.75–6.24 at rate 2, and 0–5.74 at rate 4.
                aVrFullRange.LowerValue = Math.Round((thisLimeBand.PhValue + nextLimeBand.PhValue) / 2, 2)
                aVrFullRange.UpperValue = 10.0
            ElseIf nextLimeBand IsNot Nothing Then
                aVrFullRange.LowerValue = Math.Round((thisLimeBand.PhValue + nextLimeBand.PhValue) / 2, 2)
                ' This is left unrounded; CalcLimeRateFrompH rounds both sides to 2 decimals when
                ' comparing.
                aVrFullRange.UpperValue = lastColorRange.LowerValue - 0.01
            Else
                aVrFullRange.LowerValue = 0.0
                aVrFullRange.UpperValue = lastColorRange.LowerValue - 0.01
            End If
            BuildFullVrRange.Add(aVrFullRange)
        Next
    End Function

    ''' <summary>
    ''' RangeList must be ordered by descending Lower. The first range is open above; each later
    ''' range covers from its own Lower up to, but not including, the previous range's Lower.
    ''' Example: lowers 6.5, 6.0 and 5.5 give ≥6.5, 6.0–6.49… and 5.5–5.99…, and anything below 5.5
    ''' returns 0.
    ''' </summary>
    Private Shared Function CalcLimeRateFrompH(pHValue As Double, LimeIndex As Integer) As Double
        For rangeCounter = 0 To LimeProducts.LimeProductList(LimeIndex).RangeList.Count - 1
            'loop through for each advisory, see if it fits within its given band
            If rangeCounter = 0 Then
                If pHValue >= LimeProducts.LimeProductList(LimeIndex).RangeList(rangeCounter).Lower Then
                    'check checked at end as if tied to it it will cause the top point of the band to be red 
                    Return LimeProducts.LimeProductList(LimeIndex).RangeList(rangeCounter).Rate
                End If
            Else
                If pHValue >= LimeProducts.LimeProductList(LimeIndex).RangeList(rangeCounter).Lower And pHValue < LimeProducts.LimeProductList(LimeIndex).RangeList(rangeCounter - 1).Lower Then
                    'check checked at end as if tied to it it will cause the top point of the band to be red 
                    Return LimeProducts.LimeProductList(LimeIndex).RangeList(rangeCounter).Rate
                End If
            End If
        Next
        'fall thru default
        Return 0

    End Function

    ''' <summary>
    ''' Uses the same band matching as the rate lookup and returns the matching gradient colour as
    ''' uppercase RRGGBB. A pH of 0, or one that matches no band, gives grey "888888".
    ''' </summary>
    Private Shared Function CalcLimeMapColourFrompHRange(pHValue As Double, LimeIndex As Integer) As String
        If pHValue = 0 Then
            Return "888888"
        Else
            Dim maxRateDeterminedByCppCode As Int16 = LimeProducts.LimeProductList(LimeIndex).RangeList.Count - 1
            Dim cHelper As New ColourHelper
            cHelper.NewListOfColorGradiantBlue(maxRateDeterminedByCppCode) 'by default 1 more than range to avoid at edge of band 0
            For rangeCounter = 0 To LimeProducts.LimeProductList(LimeIndex).RangeList.Count - 1
                'loop through for each advisory, see if it fits within its given band
                If rangeCounter = 0 Then
                    If pHValue >= LimeProducts.LimeProductList(LimeIndex).RangeList(rangeCounter).Lower Then
                        Dim limeBandColor As Color = cHelper.GetColor(rangeCounter)
                        Return String.Format("{0:X2}{1:X2}{2:X2}", limeBandColor.R, limeBandColor.G, limeBandColor.B)
                    End If
                Else
                    If pHValue >= LimeProducts.LimeProductList(LimeIndex).RangeList(rangeCounter).Lower And pHValue < LimeProducts.LimeProductList(LimeIndex).RangeList(rangeCounter - 1).Lower Then
                        Dim limeBandColor As Color = cHelper.GetColor(rangeCounter)
                        Return String.Format("{0:X2}{1:X2}{2:X2}", limeBandColor.R, limeBandColor.G, limeBandColor.B)
                    End If
                End If
            Next
            Return "888888"
        End If
    End Function

    Private Shared Function CalcLimeMapColourFrompH(pHValue As Double, LimeIndex As Integer) As String
        If pHValue = 0 Then
            Return "888888"
        Else
            ' The shortfall is counted in tenths of pH. Example: a target of 6.5 and a pH of 5.8
            ' give 7, which selects gradient colour 7. Shortfalls above 15 use colour 15, and a pH
            ' at or above the target gives grey.
            Dim PhDifference As Double = Math.Round((LimeProducts.LimeProductList(LimeIndex).TargetPh - pHValue) * 10) 'Use to choose the required amount of lime
            If PhDifference <= 0 Then
                Return "888888"
            End If
            Select Case CInt(PhDifference)
                Case 0
                    Return "888888"
                Case Is > 15
                    Dim cHelper As New ColourHelper
                    cHelper.NewListOfColorGradiantBlue(15)
                    Dim LimeColor1 As Color = cHelper.GetColor(15)
                    Return String.Format("{0:X2}{1:X2}{2:X2}", LimeColor1.R, LimeColor1.G, LimeColor1.B)

                Case Else
                    Dim cHelper As New ColourHelper
                    cHelper.NewListOfColor()
                    cHelper.NewListOfColorGradiantBlue(15)
                    Dim LimeColor1 As Color = cHelper.GetColor(CInt(PhDifference))
                    Return String.Format("{0:X2}{1:X2}{2:X2}", LimeColor1.R, LimeColor1.G, LimeColor1.B)
            End Select
        End If

    End Function

#End Region


End Class
