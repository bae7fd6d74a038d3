' Turns one field's soil sample results into nutrient maps, and then into per-year variable-rate
' fertiliser maps. Working files are written under FileHelper.TempFolder and handed to APIFileIO
' for upload. The public map builders write the samples to a point-value XML and build a
' colour-range file from the nutrient bands fetched through the API. They then either interpolate
' a grid inside the field boundary or colour the zones of an associated zone map, adding a
' snapshot and a legend. The fertiliser builders read such a map, work out a product rate per grid
' cell or zone, and write a VRT XML with totals, snapshot and legend before registering it as a
' job. ColorRanges.ColorRangeList is shared state: the colour-file step clears and refills it and
' the legend steps look the nutrient up in it again, so the colour file has to be built first.
Imports System.IO

Public Class PKMapBuilder
#Region "Build Map"
    ''' <summary>
    ''' Builds an interpolated nutrient map and returns the MapDTO from AddMapJobAndFiles, or
    ''' Nothing when the field has no working boundaries. The order matters: the sample XML must
    ''' exist before CreateNutrientMapGrid reads it, and the grid step must succeed before the
    ''' upload. If interpolation fails, its exception reaches the caller and nothing is uploaded.
    ''' The temp names sample.xml and colors.txt are fixed, so each call overwrites the files of the
    ''' previous one.
    ''' </summary>
    Public Shared Function BuildNutrientMapGrid(ByVal customer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO, ByVal farm As Alriria.BlackBoxAPI.Client.Model.FarmDTO, ByVal field As Alriria.BlackBoxAPI.Client.Model.FieldDTO,
                                                ByVal sampleResults As Alriria.BlackBoxAPI.Client.Model.ResultTestItemDTO, ByVal nutrient As String, ByVal numberOfDecimals As Integer) As Alriria.BlackBoxAPI.Client.Model.MapDTO
        ' A Nothing result ends the build at the check below. A non-empty list is expected, since
        ' First throws InvalidOperationException on an empty list. Only the first boundary is
        ' used.
        Dim BoundaryMaps As List(Of Alriria.BlackBoxAPI.Client.Model.MapDTO) = MapHandler.GetAllWorkingBoundariesForField(customer, field)
        Dim boundaryMap As Alriria.BlackBoxAPI.Client.Model.MapDTO = Nothing
        Dim BoundaryXMlFilename As String
        Dim sampleXMLFilename As String
        Dim outputXMlFilename As String
        Dim OutputFilenameOnly As String
        Dim NutrientMapFiles As List(Of String)
        'get the boundary
        If BoundaryMaps Is Nothing Then Return Nothing
        ' The boundary's XML file becomes the clip boundary for the interpolation below.
        BoundaryXMlFilename = APIFileIO.GetXMLFilenameForMap(BoundaryMaps.First)
        'convert the result into the sample file format to produce a nutrient grid map
        sampleXMLFilename = FileHelper.TempFolder & "sample.xml"
        PKMapBuilder.BuildNutrientXmlFileForSamples(nutrient, customer, farm, field, sampleResults, sampleXMLFilename)
        'build the filename for outputXML
        OutputFilenameOnly = PKMapBuilder.CreateXMLFilenameWithoutExtention(farm, field, "Contour", nutrient)
        outputXMlFilename = OutputFilenameOnly + ".xml"
        'build grid
        PKMapBuilder.CreateNutrientMapGrid(nutrient, numberOfDecimals, BoundaryXMlFilename, sampleXMLFilename, FileHelper.TempFolder & outputXMlFilename)
        'move files all to tickets folder
        NutrientMapFiles = New List(Of String)
        ' The list names the outputs that the interpolation, snapshot and legend steps are
        ' expected to have left beside the output XML under the same base name. The .grd entry
        ' matters later: BuildFertiliserFromNutrientMapGrid reads grid values from the .grd beside
        ' a nutrient map's XML.
        NutrientMapFiles.Add(FileHelper.TempFolder & outputXMlFilename)
        NutrientMapFiles.Add(FileHelper.TempFolder & OutputFilenameOnly & ".png")
        NutrientMapFiles.Add(FileHelper.TempFolder & OutputFilenameOnly & ".leg")
        NutrientMapFiles.Add(FileHelper.TempFolder & OutputFilenameOnly & ".grd")

        ' The map is registered as a CONTOUR map named after the base file name, with the nutrient
        ' string passed along with it.
        Return APIFileIO.AddMapJobAndFiles(customer, field, NutrientMapFiles, Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.CONTOUR, 0, OutputFilenameOnly, nutrient, Nothing)
    End Function

    ''' <summary>
    ''' Zone counterpart of BuildNutrientMapGrid: instead of interpolating, it colours the polygons
    ''' of the field's associated zone map with the sample values that fall inside them. It returns
    ''' Nothing when the field has no working boundaries. It is registered under the same CONTOUR
    ''' type and "Contour" file name part as the grid map.
    ''' </summary>
    Public Shared Function BuildNutrientMapZone(ByVal customer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO, ByVal farm As Alriria.BlackBoxAPI.Client.Model.FarmDTO, ByVal field As Alriria.BlackBoxAPI.Client.Model.FieldDTO,
                                                ByVal sampleResults As Alriria.BlackBoxAPI.Client.Model.ResultTestItemDTO, ByVal associatedMaps As List(Of Alriria.BlackBoxAPI.Client.Model.MapAssociationDTO),
                                                ByVal nutrient As String, ByVal numberOfDecimals As Integer) As Alriria.BlackBoxAPI.Client.Model.MapDTO
        Dim BoundaryMaps As List(Of Alriria.BlackBoxAPI.Client.Model.MapDTO) = MapHandler.GetAllWorkingBoundariesForField(customer, field)
        Dim boundaryMap As Alriria.BlackBoxAPI.Client.Model.MapDTO = Nothing
        Dim BoundaryXMlFilename As String
        Dim ZoneMapFileName As String
        Dim sampleXMLFilename As String
        Dim outputXMlFilename As String
        Dim OutputFilenameOnly As String
        Dim NutrientMapFiles As List(Of String)
        'get the boundary
        If BoundaryMaps Is Nothing Then Return Nothing
        BoundaryXMlFilename = APIFileIO.GetXMLFilenameForMap(BoundaryMaps.First)
        'convert the result into the sample file format to produce a nutrient grid map
        sampleXMLFilename = FileHelper.TempFolder & "sample.xml"
        PKMapBuilder.BuildNutrientXmlFileForSamples(nutrient, customer, farm, field, sampleResults, sampleXMLFilename)
        'get the zone map
        Dim assocMapDTO As Alriria.BlackBoxAPI.Client.Model.MapAssociationDTO
        Dim zoneMapDTO As Alriria.BlackBoxAPI.Client.Model.MapDTO
        ' Find returns the first association whose related map is a ZONE map, or Nothing when
        ' there is none. In that case the next line throws a NullReferenceException, so
        ' associatedMaps must hold at least one zone association.
        assocMapDTO = associatedMaps.Find(Function(mapAssociation) mapAssociation.RelatedMap.MapType = Alriria.BlackBoxAPI.Client.Model.AssociatedMapDTO.MapTypeEnum.ZONE)
        ' The zone map is fetched by its id so that its local XML file name can be resolved; the
        ' zone polygons are read from that file.
        ZoneMapFileName = APIFileIO.GetXMLFilenameForMap(MapHandler.GetMapByMapId(customer, assocMapDTO.RelatedMap.Id))
        'build the filename for outputXML
        OutputFilenameOnly = PKMapBuilder.CreateXMLFilenameWithoutExtention(farm, field, "Contour", nutrient)
        outputXMlFilename = OutputFilenameOnly + ".xml"
        'build the map from the zone
        PKMapBuilder.CreateNutrientMapZone(sampleResults, sampleXMLFilename, ZoneMapFileName, FileHelper.TempFolder & outputXMlFilename, nutrient, numberOfDecimals)
        'move files all to tickets folder
        NutrientMapFiles = New List(Of String)
        NutrientMapFiles.Add(FileHelper.TempFolder & outputXMlFilename)
        NutrientMapFiles.Add(FileHelper.TempFolder & OutputFilenameOnly & ".png")
        NutrientMapFiles.Add(FileHelper.TempFolder & OutputFilenameOnly & ".leg")

        Return APIFileIO.AddMapJobAndFiles(customer, field, NutrientMapFiles, Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.CONTOUR, 0, OutputFilenameOnly, nutrient, Nothing)
    End Function
#End Region

#Region "XML Helpers"
    ''' <summary>
    ''' Strips "&amp;", "." and any character not allowed in file names from the text. For example,
    ''' "St. Mary &amp; Hill" becomes "St Mary  Hill", with two spaces.
    ''' </summary>
    Private Shared Function CorrectBadChars(ByVal text As String) As String
        text = text.Replace("&", "").Replace(".", "")
        ' Path.GetInvalidFileNameChars includes the path separators, so a farm or field name
        ' cannot push the output into a subfolder.
        For Each badChar As Char In Path.GetInvalidFileNameChars()
            text = text.Replace(badChar.ToString(), "")
        Next
        Return text
    End Function

    ''' <summary>
    ''' Builds "farm-field-operation-[subType-]timestamp", passing the farm and field names through
    ''' CorrectBadChars. operationType and subType are used as given, so they must already be valid
    ''' in a file name.
    ''' </summary>
    Private Shared Function CreateXMLFilenameWithoutExtention(ByVal farm As Alriria.BlackBoxAPI.Client.Model.FarmDTO, ByVal field As Alriria.BlackBoxAPI.Client.Model.FieldDTO, ByVal operationType As String,
                                                              Optional ByVal subType As String = Nothing) As String
        Dim OutputFilenameOnly As String

        OutputFilenameOnly = CorrectBadChars(farm.Name) + "-"
        OutputFilenameOnly += CorrectBadChars(field.Name) + "-"
        OutputFilenameOnly += operationType + "-"
        ' A subType of Nothing leaves the segment out entirely. An empty string still adds a "-",
        ' giving "Contour--" before the timestamp.
        If subType IsNot Nothing Then OutputFilenameOnly += subType + "-"
        ' The 14-digit yyyyMMddHHmmss stamp keeps names from different runs apart. Two calls in
        ' the same second with the same inputs produce the same name.
        OutputFilenameOnly += Format(Now, "yyyyMMdd") & Format(Now, "HHmmss")
        Return OutputFilenameOnly
    End Function
#End Region

#Region "Map Builders"
    ''' <summary>
    ''' Writes the sample results as a PointValues XML with a single value column named after the
    ''' nutrient. CreateNutrientMapGrid later selects that same column through DataColumn. Customer,
    ''' farm and field ids and names go into the header, and the file replaces any earlier one at
    ''' sampleXMLFilename.
    ''' </summary>
    Private Shared Sub BuildNutrientXmlFileForSamples(ByVal nutrient As String, ByVal customer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO, ByVal farm As Alriria.BlackBoxAPI.Client.Model.FarmDTO, ByVal field As Alriria.BlackBoxAPI.Client.Model.FieldDTO, ByVal results As Alriria.BlackBoxAPI.Client.Model.ResultTestItemDTO, ByVal sampleXMLFilename As String)
        Dim myPWXML As New Alriria.Libraries.PWXML.Win32.PWXML
        Dim pOffset
        myPWXML.PWXMLHeader.CustomerId = customer.Id.ToString
        myPWXML.PWXMLHeader.CustomerName = customer.Name
        myPWXML.PWXMLHeader.FarmId = farm.Id.ToString
        myPWXML.PWXMLHeader.FarmName = farm.Name
        myPWXML.PWXMLHeader.FieldId = field.Id.ToString
        myPWXML.PWXMLHeader.FieldName = field.Name
        myPWXML.PWXMLHeader.OptypeId = Alriria.Libraries.PWXML.Win32.PWXMLOperationType.POINTVALUES
        myPWXML.PWXMLHeader.OpTypeName = "PointValues"
        myPWXML.PWXMLHeader.OpTypeTiedToForm = Alriria.Libraries.PWXML.Win32.PWXMLOperationType.NOTIED
        ' The column added here is column 0, which is why SetPointValueValue below writes to index
        ' 0.
        myPWXML.AddPointValueColumn(nutrient)

        For Each sampleResult In results.ResultPoints
            ' Longitude is passed as X and latitude as Y; the returned offset identifies the new
            ' point for the value call.
            pOffset = myPWXML.AddPointValuePoint(sampleResult.Longitude, sampleResult.Latitude)
            ' PointValue is converted to Double and rounded to one decimal, so 12.46 is stored as
            ' 12.5. Both the interpolation and the snapshot see the rounded value.
            myPWXML.SetPointValueValue(pOffset, 0, Math.Round(Convert.ToDouble(sampleResult.PointValue), 1))
        Next
        myPWXML.WriteXMLDataToDisk(sampleXMLFilename, "BBCore", True, "WT3")
    End Sub

    ''' <summary>
    ''' Colours the polygons of a stored zone map with the P, K, Mg or pH value of each sample in
    ''' CustomerData.SampleResults. It writes output_&lt;nutrient&gt;.xml in FileHelper.DataFolder
    ''' and adds a snapshot and legend from the colour range named after the nutrient. Unlike the
    ''' DTO-based builders, it reads samples from the shared CustomerData list and takes colours
    ''' from the in-memory ColorRanges entry instead of building a colour file.
    ''' </summary>
    Private Shared Sub BuildNutrientMapZone(ByVal Nutrient As String, ByVal ZoneMapFilename As String)
        Dim ContourXMLFilename As String
        Dim OutputSampleXMLFilename As String
        Dim myPWXML As New Alriria.Libraries.PWXML.Win32.PWXML
        Dim objectOffset As Long
        Dim pValue As Double
        Dim cValue As String = ""
        Dim CreviewLegend As SnapshotLegend
        Dim i As Integer
        ' Holds -1 when no range is named after the nutrient; the legend below then gets no rows.
        Dim colorRange As Short = ColorRanges.FindColorRangeByName(Nutrient)

        ContourXMLFilename = FileHelper.DataFolder + "output_" + Nutrient + ".xml"
        OutputSampleXMLFilename = FileHelper.DataFolder + "sample.xml"

        ' The zone file name is resolved against FileHelper.LocalStorage. If loading fails the
        ' loop is skipped, but the output XML, snapshot and legend are still written.
        If myPWXML.LoadXMLFile(FileHelper.LocalStorage + ZoneMapFilename) Then
            myPWXML.ReadBackgroundMap()
            myPWXML.AddContourMapColumn(Nutrient)
            ' The header is converted before the loop, so the zones are turned into contour
            ' polygons under a contour-map header.
            myPWXML.ConvertZoneMapHeaderToThisContourMapHeader()
            For i = 0 To CustomerData.SampleResults.Count - 1
                objectOffset = myPWXML.WhichZoneAmIIn(CustomerData.SampleResults.Item(i).Longitude, CustomerData.SampleResults.Item(i).Latitude)
                ' WhichZoneAmIIn returns -1 for a sample that lies in no zone; such samples are
                ' skipped and change nothing.
                If objectOffset <> -1 Then
                    If Nutrient = "P" Then
                        ' P, K and Mg values are rounded to whole numbers for the colour lookup,
                        ' while the unrounded value is what gets stored on the zone.
                        pValue = CustomerData.SampleResults.Item(i).SamplePValue
                        cValue = ColorRanges.GetColorForValue(colorRange, Math.Round(pValue))
                    End If
                    If Nutrient = "K" Then
                        pValue = CustomerData.SampleResults.Item(i).SampleKValue
                        cValue = ColorRanges.GetColorForValue(colorRange, Math.Round(pValue))
                    End If
                    If Nutrient = "Mg" Then
                        pValue = CustomerData.SampleResults.Item(i).SampleMgValue
                        cValue = ColorRanges.GetColorForValue(colorRange, Math.Round(pValue))
                    End If
                    If Nutrient = "pH" Then
                        pValue = CustomerData.SampleResults.Item(i).SamplePhValue
                        ' pH is rounded to one decimal instead of a whole number before the colour
                        ' lookup, so 6.37 is looked up as 6.4.
                        cValue = ColorRanges.GetColorForValue(colorRange, Math.Round(pValue, 1))
                    End If
                    ' The zone that holds the sample takes the raw value and the chosen colour.
                    myPWXML.ConvertZoneMapToContourNutrientMap(objectOffset, pValue, cValue)
                End If
            Next
        End If
        ' Written after the loop whether or not the zone file loaded.
        myPWXML.WriteXMLDataToDisk(ContourXMLFilename, "BBCore", True, "WT3")

        'Create a snapshot
        Snapshot.CreateSnapshotFromPWXMLUsingMercator(ContourXMLFilename, OutputSampleXMLFilename, 1000, 1000, True, Nutrient, Color.Red, "", Nothing)

        CreviewLegend = New SnapshotLegend(False)
        ' With no matching colour range the legend file is still written, but with no rows.
        If colorRange <> -1 Then
            'create a legend file with all colors defined for the range
            For i = ColorRanges.ColorRangeList(colorRange).IndicyValues.Count - 1 To 0 Step -1
                Dim legendstring As String = ""
                If ColorRanges.ColorRangeList(colorRange).NumDecimals = 0 Then
                    ' The lowest band is labelled "< x", using the lower limit of the band above
                    ' it. The top band is labelled "x > " and the others "lower - upper".
                    If i = 0 Then
                        legendstring = "< " & Math.Round(ColorRanges.ColorRangeList(colorRange).IndicyValues(i + 1).LowerValue, ColorRanges.ColorRangeList(colorRange).NumDecimals).ToString
                    ElseIf i = ColorRanges.ColorRangeList(colorRange).IndicyValues.Count - 1 Then
                        legendstring = Math.Round(ColorRanges.ColorRangeList(colorRange).IndicyValues(i).LowerValue, ColorRanges.ColorRangeList(colorRange).NumDecimals).ToString + " > "
                    Else
                        legendstring = Math.Round(ColorRanges.ColorRangeList(colorRange).IndicyValues(i).LowerValue,
                                                  ColorRanges.ColorRangeList(colorRange).NumDecimals).ToString + " - " + Math.Round(ColorRanges.ColorRangeList(colorRange).IndicyValues(i).UpperValue,
                                                                                                                        ColorRanges.ColorRangeList(colorRange).NumDecimals).ToString
                    End If
                Else
                    If i = 0 Then
                        ' With decimals in use, lower limits are formatted to one decimal place,
                        ' so 6 prints as "6.0".
                        legendstring = "< " & Math.Round(ColorRanges.ColorRangeList(colorRange).IndicyValues(i + 1).LowerValue, ColorRanges.ColorRangeList(colorRange).NumDecimals).ToString("0.0")
                    ElseIf i = ColorRanges.ColorRangeList(colorRange).IndicyValues.Count - 1 Then
                        legendstring = Math.Round(ColorRanges.ColorRangeList(colorRange).IndicyValues(i).LowerValue, ColorRanges.ColorRangeList(colorRange).NumDecimals).ToString("0.0") + " > "
                    Else
                        legendstring = Math.Round(ColorRanges.ColorRangeList(colorRange).IndicyValues(i).LowerValue,
                                                  ColorRanges.ColorRangeList(colorRange).NumDecimals).ToString("0.0") + " - " + Math.Round(ColorRanges.ColorRangeList(colorRange).IndicyValues(i).UpperValue,
                                                                                                                               ColorRanges.ColorRangeList(colorRange).NumDecimals).ToString
                    End If
                End If

                CreviewLegend.AddNewTextAndColor(legendstring, ColorRanges.ColorRangeList(colorRange).IndicyValues(i).RangeColor)
            Next
        End If
        CreviewLegend.WriteLegendFile(CreviewLegend.LegendFileNameFromFilename(ContourXMLFilename))
    End Sub

    ''' <summary>
    ''' Runs an inverse-distance interpolation of the sample XML, clipped to the boundary, into
    ''' outputXMLFilename, then adds a snapshot and a legend. The colour file and the shared
    ''' ColorRanges entry are built first, because both the interpolation (through
    ''' ColorRangeFileName) and the legend use them. Throws InvalidOperationException when the
    ''' interpolation reports failure.
    ''' </summary>
    Private Shared Sub CreateNutrientMapGrid(ByVal nutrient As String, ByVal numberOfDecimals As Integer, ByVal boundaryXMLfilename As String, ByVal sampleXMLFilename As String,
                                             ByVal outputXMLFilename As String)
        Dim color As Integer?
        Dim colorfile As String = FileHelper.TempFolder & "colors.txt"
        ' The band count returned here becomes ColourCount, so the interpolation uses as many
        ' colours as the API supplied bands.
        color = PKMapBuilder.BuildNutrientColourFile(nutrient, numberOfDecimals, colorfile)

        Dim pwContour32 As New Alriria.Libraries.PWContour.Win32.PWContour
        pwContour32.BoundaryFile = boundaryXMLfilename
        pwContour32.InputFile = sampleXMLFilename
        pwContour32.FilterPercentage = CSng(0)
        ' Must match the column name written by BuildNutrientXmlFileForSamples, which is the
        ' nutrient string itself.
        pwContour32.DataColumn = nutrient
        pwContour32.ColourCount = color
        pwContour32.SizeFilter = 0.002
        pwContour32.Central3ColourPercentage = CSng(0)
        pwContour32.MostAgressiveFilter = False
        pwContour32.OutputFile = outputXMLFilename
        ' The file written by BuildNutrientColourFile at the top of this method.
        pwContour32.ColorRangeFileName = colorfile

        ' When the run reports failure, no snapshot or legend is written and an exception is
        ' thrown to the caller.
        If pwContour32.GStatRunInverseDistance(FileHelper.GStatFolder) Then
            ' The snapshot reads the written output XML together with the sample file, so it can
            ' only follow a successful run.
            Snapshot.CreateSnapshotFromPWXMLUsingMercator(pwContour32.OutputFile, pwContour32.InputFile, 1000, 1000, True, nutrient, Drawing.Color.Red, "", Nothing)
            ' The legend reads the ColorRanges entry that BuildNutrientColourFile filled earlier
            ' in this method.
            PKMapBuilder.BuildNutrientLegendFromColourFile(nutrient, outputXMLFilename)
        Else
            Throw New InvalidOperationException("Interpolation of the " & nutrient & " map failed.")
        End If
    End Sub

    ''' <summary>
    ''' Zone counterpart of CreateNutrientMapGrid: it loads the zone XML and turns its header and
    ''' polygons into a contour map with one column for the nutrient. Each zone that contains a
    ''' sample is coloured using the API colour bands, and then the output XML, a snapshot and a
    ''' legend are written. When the zone file fails to load, none of these files are written and no
    ''' error is raised.
    ''' </summary>
    Private Shared Sub CreateNutrientMapZone(ByVal results As Alriria.BlackBoxAPI.Client.Model.ResultTestItemDTO, ByVal sampleXMLFilename As String, ByVal zoneXMLFilename As String,
                                             ByVal outputXMLFilename As String, ByVal nutrient As String, ByVal numberOfDecimals As Integer)
        Dim myPWXML As New Alriria.Libraries.PWXML.Win32.PWXML
        Dim objectOffset As Object
        Dim colorfile As String = FileHelper.TempFolder & "colors.txt"
        ' The returned count is not needed here. The call still has to run first, because it
        ' refills ColorRanges, which BuildNutrientLegendFromColourFile reads at the end.
        PKMapBuilder.BuildNutrientColourFile(nutrient, numberOfDecimals, colorfile)
        ' The bands are requested again from the API for CalculateColourFromNutrientValue; an
        ' unsuccessful request leaves this Nothing.
        Dim bandValues As List(Of NutrientColourBand) = PKMapBuilder.ReadColourValues(nutrient)
        Dim colourValue As String

        If myPWXML.LoadXMLFile(zoneXMLFilename) Then
            myPWXML.ReadBackgroundMap()
            myPWXML.AddContourMapColumn(nutrient)
            myPWXML.ConvertZoneMapHeaderToThisContourMapHeader()

            For Each sampleResult In results.ResultPoints
                objectOffset = myPWXML.WhichZoneAmIIn(sampleResult.Longitude, sampleResult.Latitude)
                ' -1 means the sample lies outside every zone, so it is skipped.
                If objectOffset <> -1 Then
                    ' PointValue is passed unrounded here, unlike the one-decimal value written to
                    ' the sample XML.
                    colourValue = PKMapBuilder.CalculateColourFromNutrientValue(sampleResult.PointValue, bandValues)
                    myPWXML.ConvertZoneMapToContourNutrientMap(objectOffset, sampleResult.PointValue, colourValue)
                End If
            Next

            ' Written before the snapshot, because the snapshot reads the file from disk.
            myPWXML.WriteXMLDataToDisk(outputXMLFilename, "BBCore", True, "WT3")

            'Create a snapshot
            Snapshot.CreateSnapshotFromPWXMLUsingMercator(outputXMLFilename, sampleXMLFilename, 1000, 1000, True, nutrient, Color.Red, "", Nothing)
            PKMapBuilder.BuildNutrientLegendFromColourFile(nutrient, outputXMLFilename)
        End If
    End Sub

    ''' <summary>
    ''' Picks the colour of the band that holds value, treating bandValues as running from the
    ''' highest band value down to the lowest. Each band spans from its own value up to 0.01 below
    ''' the previous band's lower limit; the first reaches ten times its value and the last starts
    ''' at 0. Band values 26, 16, 10, 0 give 26–260, 16–25.99, 10–15.99 and 0–9.99, so 20 returns
    ''' the second colour without "#". At least two bands are needed, since the first pass reads
    ''' index 1.
    ''' </summary>
    Private Shared Function CalculateColourFromNutrientValue(ByVal value As Single, ByVal bandValues As List(Of NutrientColourBand)) As String
        Dim i As Integer
        Dim lower As Single
        Dim higher As Single
        Dim band1 As NutrientColourBand
        Dim band2 As NutrientColourBand
        Dim lastLow As Single

        For i = 0 To bandValues.Count - 1
            band1 = bandValues(i)
            If i = 0 Then
                band2 = bandValues(i + 1)
                lower = band1.Value
                ' Capping the top band at ten times its value bounds it, so a value above that
                ' matches no band.
                higher = band1.Value * 10
            ElseIf i = bandValues.Count - 1 Then
                band2 = Nothing
                lower = 0
                ' lastLow holds the lower limit of the band before, so this band stops just under
                ' it. The last band's lower limit is set to 0 whatever its own value.
                higher = lastLow - 0.01
            Else
                band2 = bandValues(i + 1)
                lower = band1.Value
                higher = lastLow - 0.01
            End If
            lastLow = lower

            ' Both sides are rounded to two decimals and the limits are inclusive, so 25.99 still
            ' lands in the 16 to 25.99 band of the example above.
            If Math.Round(value, 2) >= Math.Round(lower, 2) And Math.Round(value, 2) <= Math.Round(higher, 2) Then
                Return band1.Colour.Replace("#", "")
            End If
        Next

        ' Values that fit no band, such as negatives or values above ten times the first band, get
        ' this fallback colour.
        Return "000000"
    End Function

#End Region

#Region "Read Colour Values from DB"
    ''' <summary>
    ''' Only P, K and Mg have band lists. Any other nutrient, including "pH", gets Nothing, and the
    ''' colour-file and colour-lookup steps then fail on the Nothing list, so callers must pass one
    ''' of these three strings.
    ''' </summary>
    Private Shared Function ReadColourValues(ByVal nutrient As String) As List(Of NutrientColourBand)
        If nutrient = "P" Then
            Return ReadPColourValues()
        ElseIf nutrient = "K" Then
            Return ReadKColourValues()
        ElseIf nutrient = "Mg" Then
            Return ReadMgColourValues()
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Fetches the default P bands for the logged-in user's company and group and maps each to a
    ''' NutrientColourBand of value, index and colour. Returns Nothing when the request is not
    ''' successful. The API's order is kept, and the range code downstream treats it as highest
    ''' value first.
    ''' </summary>
    Private Shared Function ReadPColourValues() As List(Of NutrientColourBand)
        Dim userContext As Alriria.BlackBoxAPI.Client.Model.AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        Dim response As APIResponsePayload(Of List(Of Alriria.BlackBoxAPI.Client.Model.PSoilBandDTO)) = ExceptionHandling.HandleRequest(Of List(Of Alriria.BlackBoxAPI.Client.Model.PSoilBandDTO))(Function() BlackBoxAPI.soilBandController.GetDefaultPValues(userContext.Company.Id, userContext.Group.Id), Nothing, True, True)
        Dim pValues As List(Of Alriria.BlackBoxAPI.Client.Model.PSoilBandDTO)
        Dim colourValues As List(Of NutrientColourBand)

        If response.isSuccessful = False Then Return Nothing
        pValues = response.getData

        colourValues = New List(Of NutrientColourBand)
        For Each pValue In pValues
            ' Value sets the band limits, Index becomes the range text in BuildNutrientColourFile,
            ' and Colour is an HTML colour string read by ColorTranslator.FromHtml.
            colourValues.Add(New NutrientColourBand(pValue.Value, pValue.Index, pValue.Colour))
        Next
        Return colourValues
    End Function

    ''' <summary>
    ''' Same as ReadPColourValues but for the default K bands; returns Nothing on an unsuccessful
    ''' request.
    ''' </summary>
    Private Shared Function ReadKColourValues() As List(Of NutrientColourBand)
        Dim userContext As Alriria.BlackBoxAPI.Client.Model.AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        Dim response As APIResponsePayload(Of List(Of Alriria.BlackBoxAPI.Client.Model.KSoilBandDTO)) = ExceptionHandling.HandleRequest(Of List(Of Alriria.BlackBoxAPI.Client.Model.KSoilBandDTO))(Function() BlackBoxAPI.soilBandController.GetDefaultKValues(userContext.Company.Id, userContext.Group.Id), Nothing, True, True)
        Dim kValues As List(Of Alriria.BlackBoxAPI.Client.Model.KSoilBandDTO)
        Dim colourValues As List(Of NutrientColourBand)

        If response.isSuccessful = False Then Return Nothing
        kValues = response.getData

        colourValues = New List(Of NutrientColourBand)
        For Each kValue In kValues
            colourValues.Add(New NutrientColourBand(kValue.Value, kValue.Index, kValue.Colour))
        Next
        Return colourValues
    End Function

    ''' <summary>
    ''' Same as ReadPColourValues but for the default Mg bands; returns Nothing on an unsuccessful
    ''' request.
    ''' </summary>
    Private Shared Function ReadMgColourValues() As List(Of NutrientColourBand)
        Dim userContext As Alriria.BlackBoxAPI.Client.Model.AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        Dim response As APIResponsePayload(Of List(Of Alriria.BlackBoxAPI.Client.Model.MgSoilBandDTO)) = ExceptionHandling.HandleRequest(Of List(Of Alriria.BlackBoxAPI.Client.Model.MgSoilBandDTO))(Function() BlackBoxAPI.soilBandController.GetDefaultMgValues(userContext.Company.Id, userContext.Group.Id), Nothing, True, True)
        Dim mgValues As List(Of Alriria.BlackBoxAPI.Client.Model.MgSoilBandDTO)
        Dim colourValues As List(Of NutrientColourBand)

        If response.isSuccessful = False Then Return Nothing
        mgValues = response.getData

        colourValues = New List(Of NutrientColourBand)
        For Each mgValue In mgValues
            colourValues.Add(New NutrientColourBand(mgValue.Value, mgValue.Index, mgValue.Colour))
        Next
        Return colourValues
    End Function
#End Region

#Region "Build ColourFile"
    ''' <summary>
    ''' Rebuilds ColorRanges.ColorRangeList as one static range named after the nutrient, saves it
    ''' to colourFilename and returns the band count. Limits follow the
    ''' CalculateColourFromNutrientValue scheme: band values 26, 16, 10, 0 give 26–260, 16–25.99,
    ''' 10–15.99 and 0–9.99. The API request must succeed and return at least two bands, since a
    ''' Nothing list or a single band throws here.
    ''' </summary>
    Private Shared Function BuildNutrientColourFile(ByVal nutrient As String, ByVal numberOfDecimals As Integer, ByVal colourFilename As String) As Integer?
        Dim bandValues As List(Of NutrientColourBand) = PKMapBuilder.ReadColourValues(nutrient)

        ' Clearing drops any other range held in the shared list, so afterwards
        ' FindColorRangeByName can find only this nutrient.
        ColorRanges.ColorRangeList.Clear()
        Dim TempColorRange As New ColorRangeType
        TempColorRange.Name = nutrient
        TempColorRange.NumDecimals = numberOfDecimals
        TempColorRange.StandardDeviation = 0
        TempColorRange.ShowPercentageInResults = True
        TempColorRange.ColorRangeMethod = Alriria.Libraries.PWContour.Win32.ColorRangeMethodType.STATIC_RANGE
        ' NumColors equals the band count, matching the count this function returns as the
        ' interpolation's ColourCount.
        TempColorRange.NumColors = bandValues.Count
        Dim lastLowerValue As Double

        For i = 0 To bandValues.Count - 1
            Dim band As NutrientColourBand = bandValues(i)
            Dim nextBand As NutrientColourBand
            Dim TempIndicyRange As New IndicyType
            TempIndicyRange.RangeColor = ColorTranslator.FromHtml(band.Colour)
            TempIndicyRange.Text = band.Index

            If i = 0 Then
                nextBand = bandValues(i + 1)
                ' The top band reaches ten times its value, the same limit
                ' CalculateColourFromNutrientValue uses, so map and zone colours follow the same
                ' ranges.
                TempIndicyRange.LowerValue = band.Value
                TempIndicyRange.UpperValue = band.Value * 10
            ElseIf i = bandValues.Count - 1 Then
                ' The last band starts at 0 whatever its API value.
                TempIndicyRange.LowerValue = 0
                TempIndicyRange.UpperValue = lastLowerValue - 0.01
            Else
                nextBand = bandValues(i + 1)
                TempIndicyRange.LowerValue = band.Value
                TempIndicyRange.UpperValue = lastLowerValue - 0.01
            End If
            ' Keeping this lower limit lets the next band end 0.01 below it.
            lastLowerValue = TempIndicyRange.LowerValue

            ' Inserting at the front reverses the API order, so IndicyValues ends up lowest band
            ' first. In the example that is 0–9.99, 10–15.99, 16–25.99, then 26–260.
            TempColorRange.IndicyValues.Insert(0, TempIndicyRange)
        Next
        ColorRanges.ColorRangeList.Add(TempColorRange)

        ' The saved file is what CreateNutrientMapGrid hands to the interpolation as
        ' ColorRangeFileName.
        ColorRanges.SaveColorRangesWithFullPath(colourFilename)
        Return bandValues.Count
    End Function

    ''' <summary>
    ''' Writes the legend for nutrientXMLFilename from the range BuildNutrientColourFile left in
    ''' ColorRanges, highest band first. With the example ranges the rows read "26 &gt; ", "16 -
    ''' 26", "10 - 16" and "&lt; 10". Upper limits such as 25.99 print as 26 because the format
    ''' shows no decimals. If no range has the nutrient's name, an empty legend is still written.
    ''' </summary>
    Private Shared Sub BuildNutrientLegendFromColourFile(ByVal nutrient As String, ByVal nutrientXMLFilename As String)
        Dim myCreviewLegend As New SnapshotLegend(False)
        Dim colorRange As Short = ColorRanges.FindColorRangeByName(nutrient)
        If colorRange <> -1 Then
            'create a legend file with all colors defined for the range
            For i = ColorRanges.ColorRangeList(colorRange).IndicyValues.Count - 1 To 0 Step -1
                Dim legendstring As String = ""
                If i = 0 Then
                    ' The lowest band shows "< " with the lower limit of the band above it, since
                    ' its own lower limit is 0.
                    legendstring = "< " & Math.Round(ColorRanges.ColorRangeList(colorRange).IndicyValues(i + 1).LowerValue, ColorRanges.ColorRangeList(colorRange).NumDecimals).ToString("0")
                ElseIf i = ColorRanges.ColorRangeList(colorRange).IndicyValues.Count - 1 Then
                    legendstring = Math.Round(ColorRanges.ColorRangeList(colorRange).IndicyValues(i).LowerValue, ColorRanges.ColorRangeList(colorRange).NumDecimals).ToString("0") + " > "
                Else
                    legendstring = Math.Round(ColorRanges.ColorRangeList(colorRange).IndicyValues(i).LowerValue,
                                              ColorRanges.ColorRangeList(colorRange).NumDecimals).ToString("0") + " - " + Math.Round(ColorRanges.ColorRangeList(colorRange).IndicyValues(i).UpperValue,
                                                                                                                         ColorRanges.ColorRangeList(colorRange).NumDecimals).ToString("0")
                End If

                myCreviewLegend.AddNewTextAndColor(legendstring, ColorRanges.ColorRangeList(colorRange).IndicyValues(i).RangeColor)
            Next
        End If
        myCreviewLegend.WriteLegendFile(myCreviewLegend.LegendFileNameFromFilename(nutrientXMLFilename))
    End Sub
#End Region

#Region "Build Fert for Grid Results"
    ''' <summary>
    ''' Builds one fertiliser job summary for each recommendation year that is set, in year order 1
    ''' to 4, from a grid-interpolated nutrient map. Years left as Nothing are skipped, so the list
    ''' is empty when none is set. Returns Nothing when the field has no working boundaries. The
    ''' nutrient map's XML must have its .grd beside it, as BuildNutrientMapGrid leaves it.
    ''' </summary>
    Public Shared Function BuildFertiliserForGridResults(ByVal customer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO, ByVal farm As Alriria.BlackBoxAPI.Client.Model.FarmDTO, ByVal field As Alriria.BlackBoxAPI.Client.Model.FieldDTO,
                                                         ByVal nutrient As String, ByVal nutrientMap As Alriria.BlackBoxAPI.Client.Model.MapDTO, ByVal pkRecommendation As PKRecommendation
                                                         ) As List(Of FertiliserJobSummaryData)
        Dim BoundaryMaps As List(Of Alriria.BlackBoxAPI.Client.Model.MapDTO) = MapHandler.GetAllWorkingBoundariesForField(customer, field)
        Dim boundaryMap As Alriria.BlackBoxAPI.Client.Model.MapDTO = Nothing
        Dim BoundaryXMlFilename As String
        Dim nutrientXMLFilename As String
        Dim recs As List(Of FertiliserJobSummaryData)
        Dim product As Alriria.BlackBoxAPI.Client.Model.InputProductDTOType

        'get the boundary and nutrient
        If BoundaryMaps Is Nothing Then Return Nothing
        BoundaryXMlFilename = APIFileIO.GetXMLFilenameForMap(BoundaryMaps.First)
        nutrientXMLFilename = APIFileIO.GetXMLFilenameForMap(nutrientMap)
        recs = New List(Of FertiliserJobSummaryData)

        'product
        If nutrient = "P" Then
            product = pkRecommendation.PProduct
        ElseIf nutrient = "K" Then
            product = pkRecommendation.KProduct
        Else
            product = pkRecommendation.MgProduct
        End If

        ' The boundary file, nutrient file and product are shared by all four years; only the
        ' year's options and its number differ.
        If pkRecommendation.Year1 IsNot Nothing Then
            recs.Add(PKMapBuilder.BuildFertiliserFromNutrientMapGrid(customer, field, BoundaryXMlFilename, nutrientXMLFilename, pkRecommendation.Year1, product, BoundaryMaps.First, 1, nutrient))
        End If
        If pkRecommendation.Year2 IsNot Nothing Then
            recs.Add(PKMapBuilder.BuildFertiliserFromNutrientMapGrid(customer, field, BoundaryXMlFilename, nutrientXMLFilename, pkRecommendation.Year2, product, BoundaryMaps.First, 2, nutrient))
        End If
        If pkRecommendation.Year3 IsNot Nothing Then
            recs.Add(PKMapBuilder.BuildFertiliserFromNutrientMapGrid(customer, field, BoundaryXMlFilename, nutrientXMLFilename, pkRecommendation.Year3, product, BoundaryMaps.First, 3, nutrient))
        End If
        If pkRecommendation.Year4 IsNot Nothing Then
            recs.Add(PKMapBuilder.BuildFertiliserFromNutrientMapGrid(customer, field, BoundaryXMlFilename, nutrientXMLFilename, pkRecommendation.Year4, product, BoundaryMaps.First, 4, nutrient))
        End If

        Return recs
    End Function
#End Region

#Region "BuildFert From Zone"
    ''' <summary>
    ''' Same flow as BuildFertiliserForGridResults, but each year is built from the polygons of a
    ''' zone nutrient map through BuildFertiliserFromNutrientMapZone, so no .grd is needed. Returns
    ''' Nothing without working boundaries and an empty list when no year is set.
    ''' </summary>
    Public Shared Function BuildFertiliserForZoneResults(ByVal customer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO, ByVal farm As Alriria.BlackBoxAPI.Client.Model.FarmDTO, ByVal field As Alriria.BlackBoxAPI.Client.Model.FieldDTO,
                                                         ByVal nutrient As String, ByVal nutrientMap As Alriria.BlackBoxAPI.Client.Model.MapDTO, ByVal pkRecommendation As PKRecommendation
                                                         ) As List(Of FertiliserJobSummaryData)
        Dim BoundaryMaps As List(Of Alriria.BlackBoxAPI.Client.Model.MapDTO) = MapHandler.GetAllWorkingBoundariesForField(customer, field)
        Dim boundaryMap As Alriria.BlackBoxAPI.Client.Model.MapDTO = Nothing
        Dim BoundaryXMlFilename As String
        Dim nutrientXMLFilename As String
        Dim recs As List(Of FertiliserJobSummaryData)
        Dim product As Alriria.BlackBoxAPI.Client.Model.InputProductDTOType

        'get the boundary and nutrient
        If BoundaryMaps Is Nothing Then Return Nothing
        BoundaryXMlFilename = APIFileIO.GetXMLFilenameForMap(BoundaryMaps.First)
        nutrientXMLFilename = APIFileIO.GetXMLFilenameForMap(nutrientMap)
        recs = New List(Of FertiliserJobSummaryData)

        'product
        If nutrient = "P" Then
            ' As in the grid path, any nutrient other than "P" or "K" falls through to the Mg
            ' product.
            product = pkRecommendation.PProduct
        ElseIf nutrient = "K" Then
            product = pkRecommendation.KProduct
        Else
            product = pkRecommendation.MgProduct
        End If

        If pkRecommendation.Year1 IsNot Nothing Then
            recs.Add(PKMapBuilder.BuildFertiliserFromNutrientMapZone(customer, field, BoundaryXMlFilename, nutrientXMLFilename, pkRecommendation.Year1, product, BoundaryMaps.First, 1, nutrient))
        End If
        If pkRecommendation.Year2 IsNot Nothing Then
            recs.Add(PKMapBuilder.BuildFertiliserFromNutrientMapZone(customer, field, BoundaryXMlFilename, nutrientXMLFilename, pkRecommendation.Year2, product, BoundaryMaps.First, 2, nutrient))
        End If
        If pkRecommendation.Year3 IsNot Nothing Then
            recs.Add(PKMapBuilder.BuildFertiliserFromNutrientMapZone(customer, field, BoundaryXMlFilename, nutrientXMLFilename, pkRecommendation.Year3, product, BoundaryMaps.First, 3, nutrient))
        End If
        If pkRecommendation.Year4 IsNot Nothing Then
            recs.Add(PKMapBuilder.BuildFertiliserFromNutrientMapZone(customer, field, BoundaryXMlFilename, nutrientXMLFilename, pkRecommendation.Year4, product, BoundaryMaps.First, 4, nutrient))
        End If

        Return recs
    End Function
#End Region

#Region "Build Fert For one year"
    ''' <summary>
    ''' Builds one year's variable-rate map from a grid nutrient map. Values from the .grd are laid
    ''' onto the boundary's cell grid, and each cell not wholly outside the boundary gets a product
    ''' rate and becomes a VRT polygon, clipped where needed. Total product is the sum of rate times
    ''' polygon area. The XML, grid values, snapshot and legend are written and registered as a job,
    ''' and the summary carries the total, rate statistics and recommendation details.
    ''' </summary>
    Private Shared Function BuildFertiliserFromNutrientMapGrid(ByVal customer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO, ByVal field As Alriria.BlackBoxAPI.Client.Model.FieldDTO, ByVal BoundaryXMLFileName As String,
                                                               ByVal nutrientXMLFilename As String,
                                                               ByVal pkRecommendationForYear As PKRecommendationOptions,
                                                               ByVal fertiliserProduct As Alriria.BlackBoxAPI.Client.Model.InputProductDTOType, ByVal boundaryMap As Alriria.BlackBoxAPI.Client.Model.MapDTO, ByVal year As Integer,
                                                               ByVal nutrient As String) As FertiliserJobSummaryData
        Dim totalProductInField As Single = 0
        Dim totalProductInFieldForLoop As Single = 0
        Dim i As Long
        Dim ThisRateCalculated As Double
        Dim points() As BoundaryCellCoord
        Dim areaInVRTpolygon As Double
        Dim ratesCalculated As New List(Of Double)
        Dim BoundaryArea As Double
        Dim BoundaryPWXML32 As New Alriria.Libraries.PWXML.Win32.PWXML

        ' If the boundary file does not load, BoundaryArea stays 0 and FieldSize is written as 0.
        If BoundaryPWXML32.LoadXMLFile(BoundaryXMLFileName) Then
            BoundaryPWXML32.ReadWholeJob()
            BoundaryArea = BoundaryPWXML32.CalcAreaOfPolygon()
        End If

        Dim NutrientPointData As New PointData
        ' The grid values live in a .grd with the nutrient XML's base name, so "map.xml" reads
        ' "map.grd". Replace changes every ".xml" in the path, not only the extension.
        NutrientPointData.ReadGridValues(nutrientXMLFilename.Replace(".xml", ".grd"), BoundaryXMLFileName)
        ' Builds the boundary's cell grid and uploads it; its cells become the VRT squares below.
        Dim BoundaryGridHelper As BoundaryGridHelper = MapHandler.BuildAndUploadBoundaryGrid(customer, boundaryMap, BoundaryXMLFileName)
        Dim cellSizeMeters As Single = BoundaryGridHelper.GridCellSizeM

        'Load the values from the Nutrient map onto the Boundary Grids
        For i = 0 To NutrientPointData.PointValues.Count - 1
            ' Several grid points can land in one cell. The averaging step below combines them,
            ' and the neighbour scan then gives empty cells a value before rates are worked out.
            BoundaryGridHelper.SetCellValueFromLatLong(NutrientPointData.PointValues.Item(i).GPSx, NutrientPointData.PointValues.Item(i).GPSy, NutrientPointData.PointValues.Item(i).Value)
        Next
        'Now finally average all the values in the boundary
        BoundaryGridHelper.FinallyAverageAllValues()
        'Now go through all the cells and if there are no values in them, search for neighbours with values and average them
        BoundaryGridHelper.ScanForCellsWithNoValuesAndUseNearestNeighbourToCorrect()

        'Calculate Rates
        'convert PWXML into a VRT PWXML (build the product from the cells below.
        Dim FertVRTData As Alriria.Libraries.PWXML.Win32.PWXML = PKMapBuilder.ConvertNutrientMapToVRTPWXML(nutrientXMLFilename, fertiliserProduct.Name)
        ' The base name comes from the VRT header plus "-yr" and the year, so a generated "x.xml"
        ' becomes "x-yr2.xml" in the temp folder for year 2. UpdateNutrientJobFromGrid rebuilds
        ' the companion file names from this base. If the nutrient map failed to load, FertVRTData
        ' is Nothing and this line throws.
        Dim GeneratedFertFilename As String = FileHelper.TempFolder & Path.GetFileNameWithoutExtension(FertVRTData.CreateXMLFileNameOnly()) + "-yr" + year.ToString + ".xml"
        Dim CreviewColors As ColourHelper = New ColourHelper
        CreviewColors.NewListOfColor()
        Dim CreviewLegend As SnapshotLegend = New SnapshotLegend(False)
        CreviewLegend.colors.Clear()
        CreviewLegend.text.Clear()
        ' Rate 0 is seeded as the first legend entry with colour 0, so new rates take the
        ' following colour indexes.
        CreviewLegend.AddNewTextValueAndColour("0", 0, CreviewColors.GetColor(0))

        For i = 0 To BoundaryGridHelper.GridCells.Count - 1
            'if the cell is not all outside the boundary then process it
            '!!! NOTE. Previously once a point was outside the boundary we returned null which EXITED ALL PROCESSING. 
            ' It seems a more intelligent process isto only withold processing points that are outside the boundary.
            If BoundaryGridHelper.CalcAllPointsOutsideBoundaryForThisCell(i) = False Then
                'Calculate the rate for the cell.
                If nutrient = "P" Then
                    ' The cell value is cast to Single and the rate rounded to a whole number, so
                    ' 117.39 becomes 117. For a nutrient string other than P, K or Mg none of
                    ' these branches runs.
                    ThisRateCalculated = Math.Round(CalcPRate(CSng(BoundaryGridHelper.GridCells.Item(i).CellValue), pkRecommendationForYear, fertiliserProduct))
                End If
                If nutrient = "K" Then
                    ThisRateCalculated = Math.Round(CalcKRate(CSng(BoundaryGridHelper.GridCells.Item(i).CellValue), pkRecommendationForYear, fertiliserProduct))
                End If
                If nutrient = "Mg" Then
                    ThisRateCalculated = Math.Round(CalcMgRate(CSng(BoundaryGridHelper.GridCells.Item(i).CellValue), pkRecommendationForYear, fertiliserProduct))
                End If
                ' Every processed cell adds its rate here, so min, max and average below are per
                ' cell, not weighted by area.
                ratesCalculated.Add(ThisRateCalculated)

                ' A rate seen for the first time gets the colour at the current legend count, so
                ' colours are handed out in the order rates first appear.
                If CreviewLegend.FindValue(ThisRateCalculated) = False Then
                    CreviewLegend.AddNewTextValueAndColour(ThisRateCalculated.ToString(), ThisRateCalculated, CreviewColors.GetColor(CreviewLegend.GetNumColours))
                End If

                'get the points for the cell ( may need to clip them to the boundary first)
                points = BoundaryGridHelper.GetCoordsOfCell(i)

                'if even one point lies OUTSIDE the Boundary, then we need to Clip the Square.
                If BoundaryGridHelper.CalcAllPointsInsideBoundaryForThisCell(i) = False Then
                    ' The clipped outline replaces the square so that the polygon and its measured
                    ' area match the part of the cell inside the field.
                    points = ClipperHelper.ClipVRTSquareToBoundary(BoundaryPWXML32, points)
                    'just in case its a little VRT Square with only the 4 points of the square, then we need to use the four boundary points of the Grid Square as Clipping returns NOTHING in this circumstance.
                    If points Is Nothing = True Then points = BoundaryGridHelper.GetCoordsOfCell(i)
                End If
                ' The new polygon's offset is returned so that its area can be measured straight
                ' after.
                Dim vrtPolygonNo = PKMapBuilder.AddPointsAndNutrientValueToNewPolygon(FertVRTData, points, ThisRateCalculated, CreviewLegend, i)
                ' The total uses the clipped area, so a rate of 120 on a polygon of 0.04 adds 4.8
                ' to totalProductInField.
                areaInVRTpolygon = FertVRTData.CalcAreaOfVRTPolygon(vrtPolygonNo)
                'multiply the first rate by the first area Mg rate per Ha
                totalProductInFieldForLoop = ThisRateCalculated * areaInVRTpolygon
                'add to total recommended
                totalProductInField += totalProductInFieldForLoop
            End If
        Next
        'Need to merge cells with same rate to reduce size
        If Settings.MergeVRTCells Then
            ' Merging runs after the totals, so TotalProduct and the rate statistics come from the
            ' cell polygons before merging.
            FertVRTData = ClipperHelper.MergeVRTCells(FertVRTData)
        End If

        'build return object
        Dim fert As New FertiliserJobSummaryData
        ' The grid helper is passed so its values are written beside the XML, which is the .gdv
        ' that UpdateNutrientJobFromGrid lists.
        PKMapBuilder.WriteNutrientXML(FertVRTData, totalProductInField, CSng(BoundaryArea), GeneratedFertFilename, CreviewLegend, BoundaryGridHelper)
        ' The layer is named "<product> Year <n>", e.g. "... Year 2".
        fert.Job = PKMapBuilder.UpdateNutrientJobFromGrid(customer, field, GeneratedFertFilename, fertiliserProduct.Name + " Year " + year.ToString)
        fert.TotalFert = Math.Round(Convert.ToDouble(totalProductInField), 2)
        fert.ProductId = fertiliserProduct.Id
        ' Min, Max and Average throw InvalidOperationException on an empty list, so at least one
        ' cell must lie at least partly inside the boundary.
        fert.MinRate = ratesCalculated.Min
        fert.MaxRate = ratesCalculated.Max
        fert.AvgRate = ratesCalculated.Average
        fert.RecommendationId = pkRecommendationForYear.CropRecommendation.Id
        fert.PotentialYield = Math.Round(Convert.ToDouble(pkRecommendationForYear.CropYield), 2)
        ' Without an organic input, both organic fields are left as empty nullables.
        If pkRecommendationForYear.OrganicInput Is Nothing Then
            fert.OrganicProductId = New Long?
            fert.OrganicRate = New Double?
        Else
            fert.OrganicProductId = pkRecommendationForYear.OrganicInput.Id
            fert.OrganicRate = Math.Round(Convert.ToDouble(pkRecommendationForYear.OrganicRate), 2)
        End If
        fert.Year = year
        Return fert
    End Function

    ''' <summary>
    ''' Zone counterpart of BuildFertiliserFromNutrientMapGrid: each contour polygon of the nutrient
    ''' map becomes one VRT polygon, rated from that polygon's first value. Total product is the sum
    ''' of rate times area returned by the polygon-adding overload. No boundary grid is built and
    ''' nothing is clipped; the boundary file is read only for FieldSize.
    ''' </summary>
    Public Shared Function BuildFertiliserFromNutrientMapZone(ByVal customer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO, ByVal field As Alriria.BlackBoxAPI.Client.Model.FieldDTO,
                                                              ByVal BoundaryXMLFileName As String, ByVal nutrientXMLFilename As String,
                                                              ByVal pkRecommendationForYear As PKRecommendationOptions, ByVal fertiliserProduct As Alriria.BlackBoxAPI.Client.Model.InputProductDTOType,
                                                              ByVal boundaryMap As Alriria.BlackBoxAPI.Client.Model.MapDTO, ByVal year As Integer, ByVal nutrient As String) As FertiliserJobSummaryData
        Dim totalProductInField As Single = 0
        Dim ThisRateCalculated As Double
        Dim ratesCalculated As New List(Of Double)
        Dim BoundaryArea As Double
        Dim BoundaryPWXML32 As New Alriria.Libraries.PWXML.Win32.PWXML

        If BoundaryPWXML32.LoadXMLFile(BoundaryXMLFileName) Then
            BoundaryPWXML32.ReadWholeJob()
            BoundaryArea = BoundaryPWXML32.CalcAreaOfPolygon()
        End If

        'Calculate Rates
        'convert built product into a VRT PWXML.
        Dim FertVRTData As Alriria.Libraries.PWXML.Win32.PWXML = PKMapBuilder.ConvertpHContourMapToVRTZonePWXML(nutrientXMLFilename, fertiliserProduct.Name)
        ' ConvertpHContourMapToVRTZonePWXML keeps the contour polygons, unlike the grid path,
        ' because they are the zones read below. A failed load returns Nothing, and this line then
        ' throws.
        Dim GeneratedFertFilename As String = FileHelper.TempFolder & Path.GetFileNameWithoutExtension(FertVRTData.CreateXMLFileNameOnly()) + "-yr" + year.ToString + ".xml"
        Dim CreviewColors As ColourHelper = New ColourHelper
        CreviewColors.NewListOfColor()
        Dim CreviewLegend As SnapshotLegend = New SnapshotLegend(False)
        CreviewLegend.colors.Clear()
        CreviewLegend.text.Clear()
        CreviewLegend.AddNewTextValueAndColour("0", 0, CreviewColors.GetColor(0))
        Dim zoneLoop As Long

        ' Values(0) of each polygon is read as that zone's nutrient level.
        For zoneLoop = 0 To FertVRTData.PWXMLContourMap.Polygons.Count - 1
            If nutrient = "P" Then
                ThisRateCalculated = Math.Round(CalcPRate(CSng(FertVRTData.PWXMLContourMap.Polygons(zoneLoop).Values(0)), pkRecommendationForYear, fertiliserProduct))
            End If
            If nutrient = "K" Then
                ThisRateCalculated = Math.Round(CalcKRate(CSng(FertVRTData.PWXMLContourMap.Polygons(zoneLoop).Values(0)), pkRecommendationForYear, fertiliserProduct))
            End If
            If nutrient = "Mg" Then
                ThisRateCalculated = Math.Round(CalcMgRate(CSng(FertVRTData.PWXMLContourMap.Polygons(zoneLoop).Values(0)), pkRecommendationForYear, fertiliserProduct))
            End If
            ratesCalculated.Add(ThisRateCalculated)

            If CreviewLegend.FindValue(ThisRateCalculated) = False Then
                CreviewLegend.AddNewTextValueAndColour(ThisRateCalculated.ToString(), ThisRateCalculated, CreviewColors.GetColor(CreviewLegend.GetNumColours))
            End If

            ' This overload returns rate times the polygon's area from CalcVRTPolySize, so a rate
            ' of 90 on 2.5 adds 225.
            totalProductInField += PKMapBuilder.AddPointsAndNutrientValueToNewPolygon(FertVRTData, FertVRTData.PWXMLContourMap.Polygons(zoneLoop), ThisRateCalculated, CreviewLegend, zoneLoop)
        Next

        'build return object
        Dim fert As New FertiliserJobSummaryData
        ' Passing Nothing skips writing grid values, which matches UpdateNutrientJobFromZone
        ' listing no .gdv.
        PKMapBuilder.WriteNutrientXML(FertVRTData, totalProductInField, CSng(BoundaryArea), GeneratedFertFilename, CreviewLegend, Nothing)
        fert.Job = PKMapBuilder.UpdateNutrientJobFromZone(customer, field, GeneratedFertFilename, fertiliserProduct.Name + " Year " + year.ToString)
        fert.TotalFert = Math.Round(Convert.ToDouble(totalProductInField), 2)
        fert.ProductId = fertiliserProduct.Id
        ' A map with no polygons leaves ratesCalculated empty, and Min then throws
        ' InvalidOperationException.
        fert.MinRate = ratesCalculated.Min
        fert.MaxRate = ratesCalculated.Max
        fert.AvgRate = ratesCalculated.Average
        fert.RecommendationId = pkRecommendationForYear.CropRecommendation.Id
        fert.PotentialYield = Math.Round(Convert.ToDouble(pkRecommendationForYear.CropYield), 2)
        If pkRecommendationForYear.OrganicInput Is Nothing Then
            fert.OrganicProductId = New Long?
            fert.OrganicRate = New Double?
        Else
            fert.OrganicProductId = pkRecommendationForYear.OrganicInput.Id
            fert.OrganicRate = Math.Round(Convert.ToDouble(pkRecommendationForYear.OrganicRate), 2)
        End If
        fert.Year = year
        Return fert
    End Function

    ''' <summary>
    ''' Registers the generated grid VRT as a completed MAP job for a VRT device, with layerName as
    ''' its layer. It attaches the XML, PNG, legend, .gdv and .ext files that share the base name.
    ''' The paths are rebuilt from the base name in FileHelper.TempFolder, so the generated file
    ''' must sit there, as GeneratedFertFilename does.
    ''' </summary>
    Private Shared Function UpdateNutrientJobFromGrid(ByVal customer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO, ByVal field As Alriria.BlackBoxAPI.Client.Model.FieldDTO, ByVal nutrientFilename As String,
                                                      ByVal layerName As String) As Alriria.BlackBoxAPI.Client.Model.JobDTO
        Dim nutrientFilenameOnly As String = Path.GetFileNameWithoutExtension(nutrientFilename)
        Dim jobFiles As List(Of String)
        jobFiles = New List(Of String)
        jobFiles.Add(FileHelper.TempFolder + nutrientFilenameOnly & ".xml")
        jobFiles.Add(FileHelper.TempFolder + nutrientFilenameOnly & ".png")
        jobFiles.Add(FileHelper.TempFolder + nutrientFilenameOnly & ".leg")
        jobFiles.Add(FileHelper.TempFolder + nutrientFilenameOnly & ".gdv")
        jobFiles.Add(FileHelper.TempFolder + nutrientFilenameOnly & ".ext")
        Return APIFileIO.AddJobAndFiles(customer, field, jobFiles, Alriria.BlackBoxAPI.Client.Model.JobDTO.JobTypeEnum.MAP, Alriria.BlackBoxAPI.Client.Model.JobDTO.StatusEnum.COMPLETED, nutrientFilenameOnly, layerName, Alriria.BlackBoxAPI.Client.Model.JobDTO.DeviceTypeEnumValue.VRT, CoreSecurity.LoggedInUserContext.Id, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Same as UpdateNutrientJobFromGrid without the .gdv entry, since the zone path writes no grid
    ''' values.
    ''' </summary>
    Private Shared Function UpdateNutrientJobFromZone(ByVal customer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO, ByVal field As Alriria.BlackBoxAPI.Client.Model.FieldDTO, ByVal nutrientFilename As String, ByVal layerName As String) As Alriria.BlackBoxAPI.Client.Model.JobDTO
        Dim nutrientFilenameOnly As String = Path.GetFileNameWithoutExtension(nutrientFilename)
        Dim jobFiles As List(Of String)
        jobFiles = New List(Of String)
        jobFiles.Add(FileHelper.TempFolder + nutrientFilenameOnly & ".xml")
        jobFiles.Add(FileHelper.TempFolder + nutrientFilenameOnly & ".png")
        jobFiles.Add(FileHelper.TempFolder + nutrientFilenameOnly & ".leg")
        jobFiles.Add(FileHelper.TempFolder + nutrientFilenameOnly & ".ext")
        Return APIFileIO.AddJobAndFiles(customer, field, jobFiles, Alriria.BlackBoxAPI.Client.Model.JobDTO.JobTypeEnum.MAP, Alriria.BlackBoxAPI.Client.Model.JobDTO.StatusEnum.COMPLETED, nutrientFilenameOnly, layerName, Alriria.BlackBoxAPI.Client.Model.JobDTO.DeviceTypeEnumValue.VRT, CoreSecurity.LoggedInUserContext.Id, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Adds TotalProduct and FieldSize notes and writes the XML. It then writes grid values when a
    ''' grid is given, a snapshot titled with the header's sub-type name, and the legend. The XML
    ''' goes to disk before the snapshot because the snapshot is built from the file by name.
    ''' </summary>
    Private Shared Sub WriteNutrientXML(ByVal nutrientXml As Alriria.Libraries.PWXML.Win32.PWXML, ByVal totalNutrient As Single, ByVal fieldSize As Single, ByVal filename As String,
                                        ByVal legend As SnapshotLegend, Optional boundaryGrid As BoundaryGridHelper = Nothing)
        ' Values are stored as text rounded to three decimals, so 1234.56789 becomes "1234.568".
        nutrientXml.AddNoteAndResultAsText("TotalProduct", Math.Round(totalNutrient, 3).ToString())
        nutrientXml.AddNoteAndResultAsText("FieldSize", Math.Round(fieldSize, 3).ToString())
        nutrientXml.WriteXMLDataToDisk(filename, "BBCore", True, "WT3")
        If boundaryGrid IsNot Nothing Then
            boundaryGrid.WriteGridValuesToFile(filename)
        End If
        ' OpSubtypename holds the product name set by the Convert methods, so the snapshot is
        ' titled with the product.
        Snapshot.CreateSnapshotFromPWXMLUsingMercator(filename, "", 1000, 1000, False, nutrientXml.PWXMLHeader.OpSubtypename, Color.AliceBlue, "", Nothing)
        legend.WriteLegendFile(legend.LegendFileNameFromFilename(filename))
    End Sub

    ''' <summary>
    ''' Loads a zone nutrient map as a VRT map for productName, keeping its contour polygons and
    ''' values so rates can be read from them. It clears existing VRT polygons and names rate column
    ''' 0 after the product. Returns Nothing when the file does not load.
    ''' </summary>
    Private Shared Function ConvertpHContourMapToVRTZonePWXML(ByVal nutrientXMLFilename As String, ByVal productName As String) As Alriria.Libraries.PWXML.Win32.PWXML
        Dim nutrientPWXML As Alriria.Libraries.PWXML.Win32.PWXML = New Alriria.Libraries.PWXML.Win32.PWXML
        If nutrientPWXML.LoadXMLFile(nutrientXMLFilename) = False Then Return Nothing
        nutrientPWXML.ReadContourMapJob()

        nutrientPWXML.PWXMLHeader.OptypeId = Alriria.Libraries.PWXML.Win32.PWXMLOperationType.VARIABLERATEAPPLICATION
        nutrientPWXML.PWXMLHeader.OpTypeName = "VRT- " & productName
        nutrientPWXML.PWXMLHeader.OpSubtypename = productName
        nutrientPWXML.ClearShapeVRTPolygons()
        nutrientPWXML.PWXMLPolyVRTRateColumnNames(0) = productName
        Return nutrientPWXML
    End Function

    ''' <summary>
    ''' Loads a grid nutrient map as a VRT map for productName but empties its contour polygons and
    ''' value names, leaving the header. The grid cells added later are then the map's shapes.
    ''' Returns Nothing when the file does not load.
    ''' </summary>
    Private Shared Function ConvertNutrientMapToVRTPWXML(ByVal nutrientFilename As String, ByVal productName As String) As Alriria.Libraries.PWXML.Win32.PWXML
        Dim nutrientPWXML As Alriria.Libraries.PWXML.Win32.PWXML = New Alriria.Libraries.PWXML.Win32.PWXML
        If nutrientPWXML.LoadXMLFile(nutrientFilename) = False Then Return Nothing
        nutrientPWXML.ReadContourMapJob()

        nutrientPWXML.PWXMLHeader.OptypeId = Alriria.Libraries.PWXML.Win32.PWXMLOperationType.VARIABLERATEAPPLICATION
        nutrientPWXML.PWXMLHeader.OpTypeName = "VRT- " & productName
        nutrientPWXML.PWXMLHeader.OpSubtypename = productName
        'Clear all polygons in this first map so it has NO POLYGONS
        nutrientPWXML.PWXMLContourMap.PolygonCount = 0
        nutrientPWXML.PWXMLContourMap.Polygons = New Alriria.Libraries.PWXML.Win32.PWXMLContourMapPolygonType(0) {}
        'Clear all values in this first map so it has NO VALUES
        nutrientPWXML.PWXMLContourMap.ValueCount = 0
        nutrientPWXML.PWXMLContourMap.ValueNames = New String(0) {}
        'Clear any VRT Polygons in the file
        nutrientPWXML.ClearShapeVRTPolygons()
        nutrientPWXML.PWXMLPolyVRTRateColumnNames(0) = productName
        Return nutrientPWXML
    End Function

    ''' <summary>
    ''' Works out the product rate for a P level. The ppm picks one of eleven bands, a yield uplift
    ''' is added when the target exceeds the recommendation's yield, and organic P2O5 is taken off.
    ''' The rest is divided by the product's P2O5 fraction, with negatives set to 0. For example,
    ''' rate 60 plus 12 uplift (yield 10 vs 8, offtake 6), minus 18 organic (1.5 at 60% and rate
    ''' 20), on a 46% product gives 54 / 0.46 ≈ 117.39.
    ''' </summary>
    Private Shared Function CalcPRate(ByVal ppm As Single, ByVal pkRecommendationForYear As PKRecommendationOptions, ByVal fertiliserProduct As Alriria.BlackBoxAPI.Client.Model.InputProductDTOType) As Single
        Dim rateOfP, padjustment, organicP, p2O5PerCent As Single

        ' Levels of 0, negative, between 0 and 1, or 9999 and over match no band below and leave
        ' the base rate at 0.
        If ppm = 0 Then rateOfP = 0
        If ppm >= 1 And ppm < 10 Then rateOfP = pkRecommendationForYear.CropRecommendation.P0
        If ppm >= 10 And ppm < 13 Then rateOfP = pkRecommendationForYear.CropRecommendation.PMinus1
        If ppm >= 13 And ppm < 16 Then rateOfP = pkRecommendationForYear.CropRecommendation.PPlus1
        If ppm >= 16 And ppm < 21 Then rateOfP = pkRecommendationForYear.CropRecommendation.PMinus2
        If ppm >= 21 And ppm < 26 Then rateOfP = pkRecommendationForYear.CropRecommendation.PPlus2
        If ppm >= 26 And ppm < 36 Then rateOfP = pkRecommendationForYear.CropRecommendation.PMinus3
        If ppm >= 36 And ppm < 46 Then rateOfP = pkRecommendationForYear.CropRecommendation.PPlus3
        If ppm >= 46 And ppm < 58 Then rateOfP = pkRecommendationForYear.CropRecommendation.PMinus4
        If ppm >= 58 And ppm < 71 Then rateOfP = pkRecommendationForYear.CropRecommendation.PPlus4
        If ppm >= 71 And ppm < 85 Then rateOfP = pkRecommendationForYear.CropRecommendation.PMinus5
        ' Bands are half-open, so 13 falls in PPlus1 and 12.99 in PMinus1.
        If ppm >= 85 And ppm < 9999 Then rateOfP = pkRecommendationForYear.CropRecommendation.PPlus5

        ' The uplift applies only when a base rate exists and the recommendation has a yield. A
        ' target yield at or under that yield adds nothing.
        If rateOfP <> 0 AndAlso pkRecommendationForYear.CropRecommendation.Yield <> 0 Then
            If pkRecommendationForYear.CropYield > pkRecommendationForYear.CropRecommendation.Yield Then
                'increase by yield adjust * offtake of P
                padjustment = (CSng(pkRecommendationForYear.CropYield - pkRecommendationForYear.CropRecommendation.Yield) * pkRecommendationForYear.CropRecommendation.OfftakeP)
            End If
        End If

        If pkRecommendationForYear.OrganicInput IsNot Nothing Then
            ' NutrientAvailability is a percentage, hence the /100 before multiplying by the
            ' organic rate.
            organicP = pkRecommendationForYear.OrganicInput.NutrientElements.P2O5 * pkRecommendationForYear.OrganicInput.NutrientAvailability.P2O5 / 100 * pkRecommendationForYear.OrganicRate
        End If
        p2O5PerCent = fertiliserProduct.NutrientElements.P2O5 / 100
        ' The function name is the return variable here; dividing by the fraction turns the
        ' nutrient amount into the product amount that supplies it.
        CalcPRate = (rateOfP + padjustment - organicP) / p2O5PerCent
        If CalcPRate < 0 Then
            CalcPRate = 0
        End If
    End Function

    ''' <summary>
    ''' Same scheme as CalcPRate, using K2O and its own ppm bands: 100 ppm uses KPlus1 and 60 uses
    ''' KMinus1. The base rate gets the offtake-K uplift and the organic K2O credit, is divided by
    ''' the product's K2O fraction, and is clamped at 0.
    ''' </summary>
    Private Shared Function CalcKRate(ByVal ppm As Single, ByVal pkRecommendationForYear As PKRecommendationOptions, ByVal fertiliserProduct As Alriria.BlackBoxAPI.Client.Model.InputProductDTOType) As Single
        Dim rateOfK, kadjustment, organicK, k2OPercent As Single

        If ppm = 0 Then rateOfK = 0
        If ppm >= 1 And ppm < 60 Then rateOfK = pkRecommendationForYear.CropRecommendation.K0
        If ppm >= 60 And ppm < 90 Then rateOfK = pkRecommendationForYear.CropRecommendation.KMinus1
        If ppm >= 90 And ppm < 120 Then rateOfK = pkRecommendationForYear.CropRecommendation.KPlus1
        If ppm >= 120 And ppm < 180 Then rateOfK = pkRecommendationForYear.CropRecommendation.KMinus2
        If ppm >= 180 And ppm < 240 Then rateOfK = pkRecommendationForYear.CropRecommendation.KPlus2
        If ppm >= 240 And ppm < 320 Then rateOfK = pkRecommendationForYear.CropRecommendation.KMinus3
        If ppm >= 320 And ppm < 400 Then rateOfK = pkRecommendationForYear.CropRecommendation.KPlus3
        If ppm >= 400 And ppm < 500 Then rateOfK = pkRecommendationForYear.CropRecommendation.KMinus4
        If ppm >= 500 And ppm < 600 Then rateOfK = pkRecommendationForYear.CropRecommendation.KPlus4
        If ppm >= 600 And ppm < 750 Then rateOfK = pkRecommendationForYear.CropRecommendation.KMinus5
        If ppm >= 750 And ppm < 9999 Then rateOfK = pkRecommendationForYear.CropRecommendation.KPlus5

        If rateOfK <> 0 AndAlso pkRecommendationForYear.CropRecommendation.Yield <> 0 Then
            'check for yield adjustment
            If pkRecommendationForYear.CropYield > pkRecommendationForYear.CropRecommendation.Yield Then
                'increase by yield adjust * Offtake K
                kadjustment = (CSng(pkRecommendationForYear.CropYield - pkRecommendationForYear.CropRecommendation.Yield) * pkRecommendationForYear.CropRecommendation.OfftakeK)
            End If
        End If

        If pkRecommendationForYear.OrganicInput IsNot Nothing Then
            organicK = pkRecommendationForYear.OrganicInput.NutrientElements.K2O * pkRecommendationForYear.OrganicInput.NutrientAvailability.K2O / 100 * pkRecommendationForYear.OrganicRate
        End If
        k2OPercent = fertiliserProduct.NutrientElements.K2O / 100
        CalcKRate = (rateOfK + kadjustment - organicK) / k2OPercent
        If CalcKRate < 0 Then
            CalcKRate = 0
        End If
    End Function

    ''' <summary>
    ''' Same scheme for Mg, but with no yield uplift and nine bands: 175 to 250 uses MgPlus4 and 250
    ''' upward MgPlus5. A band rate of 50 with no organic input and a 10% Mg product gives 500. An
    ''' organic credit larger than the band rate gives 0 after the clamp.
    ''' </summary>
    Private Shared Function CalcMgRate(ByVal ppm As Single, ByVal pkRecommendationForYear As PKRecommendationOptions, ByVal fertiliserProduct As Alriria.BlackBoxAPI.Client.Model.InputProductDTOType) As Single
        Dim rateOfMg, organicMg, MgPercent As Single

        If ppm = 0 Then rateOfMg = 0
        If ppm >= 1 And ppm < 25 Then rateOfMg = pkRecommendationForYear.CropRecommendation.Mg0
        If ppm >= 25 And ppm < 32 Then rateOfMg = pkRecommendationForYear.CropRecommendation.MgMinus1
        If ppm >= 32 And ppm < 50 Then rateOfMg = pkRecommendationForYear.CropRecommendation.MgPlus1
        If ppm >= 50 And ppm < 75 Then rateOfMg = pkRecommendationForYear.CropRecommendation.MgMinus2
        If ppm >= 75 And ppm < 100 Then rateOfMg = pkRecommendationForYear.CropRecommendation.MgPlus2
        If ppm >= 100 And ppm < 137 Then rateOfMg = pkRecommendationForYear.CropRecommendation.MgMinus3
        If ppm >= 137 And ppm < 175 Then rateOfMg = pkRecommendationForYear.CropRecommendation.MgPlus3
        If ppm >= 175 And ppm < 250 Then rateOfMg = pkRecommendationForYear.CropRecommendation.MgPlus4
        If ppm >= 250 And ppm < 9999 Then rateOfMg = pkRecommendationForYear.CropRecommendation.MgPlus5

        If pkRecommendationForYear.OrganicInput IsNot Nothing Then
            organicMg = pkRecommendationForYear.OrganicInput.NutrientElements.Mg * pkRecommendationForYear.OrganicInput.NutrientAvailability.Mg / 100 * pkRecommendationForYear.OrganicRate
        End If
        MgPercent = fertiliserProduct.NutrientElements.Mg / 100
        CalcMgRate = (rateOfMg - organicMg) / MgPercent
        If CalcMgRate < 0 Then
            CalcMgRate = 0
        End If
    End Function

    'Return offset of polygon added
    Private Shared Function AddPointsAndNutrientValueToNewPolygon(ByVal nutrientXml As Alriria.Libraries.PWXML.Win32.PWXML, ByVal points() As BoundaryCellCoord, ByVal nutrientRate As Double,
                                                                  ByVal legend As SnapshotLegend, ByVal cellNo As Integer) As Long
        ' Adds one VRT polygon from the cell's points and stores the rate in column 0 with cellNo
        ' as its identifier. It then colours the polygon from the legend and returns its offset,
        ' which the grid builder uses to measure the area itself.
        Dim pLoop As Integer
        Dim polygonColor As String
        Dim polygonOffset As Long
        'Add a shape VRT Polygon
        polygonOffset = nutrientXml.AddShapeVRTPolygon()

        'Add points to Polygon
        For pLoop = 0 To points.Length - 1
            nutrientXml.AddShapeVRTPoint(polygonOffset, points(pLoop).X, points(pLoop).Y)
        Next

        'Add Rate to the Polygon
        nutrientXml.AddRateToShapeVRTPolygon(polygonOffset, nutrientRate, cellNo, 0, 0, 0, 0)

        'Set the Polygon Fill Color
        polygonColor = legend.GetColourForValue(nutrientRate)
        nutrientXml.SetShapeVRTPolygonColour(polygonOffset, polygonColor)
        Return polygonOffset
    End Function

    'Return product amount of polygon added
    Private Shared Function AddPointsAndNutrientValueToNewPolygon(ByVal nutrientXml As Alriria.Libraries.PWXML.Win32.PWXML, ByVal contourPolygon As Alriria.Libraries.PWXML.Win32.PWXMLContourMapPolygonType,
                                                                  ByVal nutrientRate As Double, ByVal legend As SnapshotLegend, ByVal cellNo As Integer) As Single
        ' Copies a contour polygon's points into a new VRT polygon, longitude as X and latitude as
        ' Y, then stores and colours the rate as the cell overload does. It returns rate times
        ' area from CalcVRTPolySize instead of the offset, and the zone builder adds that to its
        ' total.
        Dim pLoop As Long
        Dim polygonColor As String
        Dim polygonOffset As Long
        Dim polygonAreaHectares As Double
        'Add a shape VRT Polygon
        polygonOffset = nutrientXml.AddShapeVRTPolygon()

        'Add points to Polygon
        For pLoop = 0 To contourPolygon.PointCount - 1
            nutrientXml.AddShapeVRTPoint(polygonOffset, contourPolygon.Points(pLoop).Longitude, contourPolygon.Points(pLoop).Latitude)
        Next

        'Add Rate to the Polygon
        nutrientXml.AddRateToShapeVRTPolygon(polygonOffset, nutrientRate, cellNo, 0, 0, 0, 0)

        'Set the Polygon Fill Color
        polygonColor = legend.GetColourForValue(nutrientRate)
        nutrientXml.SetShapeVRTPolygonColour(polygonOffset, polygonColor)

        polygonAreaHectares = nutrientXml.CalcVRTPolySize(polygonOffset)
        Return nutrientRate * polygonAreaHectares
    End Function
#End Region

#Region "Old Methods"
    ''' <summary>
    ''' Inserts "-" + productname + postfix before ".xml", so "field.xml" with "Prod" and "yr1"
    ''' gives "field-Prodyr1.xml". Every ".xml" in the string is replaced, so the name should
    ''' contain it only at the end.
    ''' </summary>
    Private Shared Function BuildVRTMapFilenameFromNutrientFilename(XmlFilename As String, productname As String, postfix As String) As String
        BuildVRTMapFilenameFromNutrientFilename = XmlFilename.Replace(".xml", "-" + productname + postfix + ".xml")
    End Function

    ''' <summary>
    ''' Returns the boundary grid's cell size in metres, after removing any .bgf file beside the
    ''' boundary XML and loading the grid.
    ''' </summary>
    Private Shared Function GetGridSize(ByVal BoundaryXMLFileName As String) As Double
        Dim BoundaryGridHelper As New BoundaryGridHelper
        ' Replace swaps every "xml" in the path, not only the extension, so a folder name
        ' containing it changes too.
        Call FileHelper.DeleteFile(BoundaryXMLFileName.Replace("xml", "bgf"))
        BoundaryGridHelper.LoadBoundaryGrid(BoundaryXMLFileName)
        GetGridSize = BoundaryGridHelper.GridCellSizeM
    End Function

    ''' <summary>
    ''' Builds a grid VRT map using indexes into the in-memory Crops, OrganicProducts and
    ''' FertProducts lists. It writes the map with grid values, snapshot and legend beside the
    ''' nutrient map and returns the total product. NewMapFilename is ByRef and ends as a bare file
    ''' name. Area per cell comes from the cell size and the share inside the boundary, not from
    ''' clipping.
    ''' </summary>
    Private Shared Function BuildVRTMapGrid(ByVal BoundaryXMLFileName As String, ByVal NutrientMapXMLFilename As String, ByVal ProcessedFolder As String, ByVal SelectedCropId As Long, ByVal SelectedCropYield As Single,
                                            ByVal SelectedOrganicProductId As Long, ByVal SelectedOrganicRate As Single, ByVal SelectedFertId As Integer, ByRef NewMapFilename As String, ByVal NutrientToProcess As String, ByVal YearToProcess As Short) As Single
        Dim totalProductInField As Single = 0
        Dim totalProductInFieldForLoop As Single = 0
        Dim i As Integer
        Dim k As Integer
        Dim ThisRateCalculated As Double
        Dim points() As BoundaryCellCoord
        Dim cellSizeMeters As Single = 0
        Dim BoundaryArea As Double
        Dim BoundaryPWXML32 As New Alriria.Libraries.PWXML.Win32.PWXML

        If BoundaryPWXML32.LoadXMLFile(BoundaryXMLFileName) Then
            BoundaryPWXML32.ReadWholeJob()
            BoundaryArea = BoundaryPWXML32.CalcAreaOfPolygon()
        End If

        'First load the nutrient points again on to a grid and use it to generate a complimentary VRT
        Dim NutrientPointData As New PointData
        ' Grid values come from the .grd beside the nutrient map XML.
        NutrientPointData.ReadGridValues(NutrientMapXMLFilename.Replace(".xml", ".grd"), BoundaryXMLFileName)
        Dim BoundaryGridHelper As New BoundaryGridHelper
        Call FileHelper.DeleteFile(BoundaryXMLFileName.Replace("xml", "bgf"))
        ' The .bgf beside the boundary is deleted just before loading, as in GetGridSize.
        BoundaryGridHelper.LoadBoundaryGrid(BoundaryXMLFileName)
        cellSizeMeters = BoundaryGridHelper.GridCellSizeM
        'Load the values from the Nutrient map onto the Boundary Grids
        For i = 0 To NutrientPointData.PointValues.Count - 1
            BoundaryGridHelper.SetCellValueFromLatLong(NutrientPointData.PointValues.Item(i).GPSx, NutrientPointData.PointValues.Item(i).GPSy, NutrientPointData.PointValues.Item(i).Value)
        Next
        'Now finally average all the values in the boundary
        BoundaryGridHelper.FinallyAverageAllValues()
        'Now go through all the cells and if there are no values in them, search for neighbours with values and average them
        BoundaryGridHelper.ScanForCellsWithNoValuesAndUseNearestNeighbourToCorrect()

        'Create a VRT file for the Product chosen to spread
        Dim BroadcastMapPWXML32 As New Alriria.Libraries.PWXML.Win32.PWXML
        Dim ProductIndex As Long
        Dim CropListIndex As Long
        Dim OrganicListIndex As Long
        'Load Product Index of Fert selected
        ProductIndex = FertProducts.FindProductIndexbyId(SelectedFertId)
        'Load Product Index of Crop Index
        CropListIndex = Crops.FindIndexById(SelectedCropId)
        'Load Product Index of Organic Product
        OrganicListIndex = OrganicProducts.FindIndexById(SelectedOrganicProductId)
        'Load the Nutrient PWXML

        If BroadcastMapPWXML32.LoadXMLFile(NutrientMapXMLFilename) Then
            'Read the whole Job
            BroadcastMapPWXML32.ReadContourMapJob()

            'Describe the operation
            BroadcastMapPWXML32.PWXMLHeader.OptypeId = Alriria.Libraries.PWXML.Win32.PWXMLOperationType.VARIABLERATEAPPLICATION
            ' ProductIndex comes from FindProductIndexbyId above, and the product's name titles
            ' the operation, the rate column and the new file name.
            BroadcastMapPWXML32.PWXMLHeader.OpTypeName = "VRT- " & FertProducts.FertProductList(ProductIndex).Name
            BroadcastMapPWXML32.PWXMLHeader.OpSubtypename = FertProducts.FertProductList(ProductIndex).Name

            'Clear all polygons in this first map so it has NO POLYGONS
            BroadcastMapPWXML32.PWXMLContourMap.PolygonCount = 0
            BroadcastMapPWXML32.PWXMLContourMap.Polygons = New Alriria.Libraries.PWXML.Win32.PWXMLContourMapPolygonType(0) {}

            'Clear all values in this first map so it has NO VALUES
            BroadcastMapPWXML32.PWXMLContourMap.ValueCount = 0
            BroadcastMapPWXML32.PWXMLContourMap.ValueNames = New String(0) {}

            'Clear any VRT Polygons in the file
            BroadcastMapPWXML32.ClearShapeVRTPolygons()

            'Add a single named rate column to our Polygons
            BroadcastMapPWXML32.PWXMLPolyVRTRateColumnNames(0) = FertProducts.FertProductList(ProductIndex).Name
            ' For year 1 with product "Prod", "f.xml" becomes "f-Prodyr1.xml" in the nutrient
            ' map's folder.
            NewMapFilename = BuildVRTMapFilenameFromNutrientFilename(NutrientMapXMLFilename, FertProducts.FertProductList(ProductIndex).Name, "yr" + YearToProcess.ToString)

            'Create a Legend
            Dim CreviewLegend As SnapshotLegend = New SnapshotLegend(False)
            CreviewLegend.colors.Clear()
            CreviewLegend.text.Clear()

            Dim CreviewColors As ColourHelper = New ColourHelper
            CreviewColors.NewListOfColor()


            CreviewLegend.AddNewTextValueAndColour("0", 0, CreviewColors.GetColor(0))

            'Populate the Legend and apply values to the cells
            For i = 0 To BoundaryGridHelper.GridCells.Count - 1
                'if the cell is not all outside the boundary then process it
                If BoundaryGridHelper.CalcAllPointsOutsideBoundaryForThisCell(i) = False Then
                    'get the points for the cell
                    points = BoundaryGridHelper.GetCoordsOfCell(i)
                    'Add a shape VRT Polygon
                    Dim vrtPolygonNo As Integer = BroadcastMapPWXML32.AddShapeVRTPolygon()

                    ' Five points are taken per cell, so GetCoordsOfCell has to return at least
                    ' five; cells are not clipped in this method.
                    For k = 0 To 4
                        BroadcastMapPWXML32.AddShapeVRTPoint(vrtPolygonNo, points(k).X, points(k).Y)
                    Next

                    'Calculate the rate for the cell.
                    If NutrientToProcess = "P" Then
                        ThisRateCalculated = Math.Round(CalcPRate(CSng(BoundaryGridHelper.GridCells.Item(i).CellValue), CropListIndex, SelectedCropYield, OrganicListIndex, SelectedOrganicRate, ProductIndex))
                    End If
                    If NutrientToProcess = "K" Then
                        ThisRateCalculated = Math.Round(CalcKRate(CSng(BoundaryGridHelper.GridCells.Item(i).CellValue), CropListIndex, SelectedCropYield, OrganicListIndex, SelectedOrganicRate, ProductIndex))
                    End If
                    If NutrientToProcess = "Mg" Then
                        ThisRateCalculated = Math.Round(CalcMgRate(CSng(BoundaryGridHelper.GridCells.Item(i).CellValue), CropListIndex, SelectedCropYield, OrganicListIndex, SelectedOrganicRate, ProductIndex))
                    End If

                    Dim pointsNotOUtsideBoundaryPercentage As Double
                    ' GetPercentageForCell gives the share of the cell inside the boundary on a 0
                    ' to 100 scale, turned into a fraction here.
                    pointsNotOUtsideBoundaryPercentage = BoundaryGridHelper.GetPercentageForCell(i) / 100
                    Dim areaCovered As Double
                    ' A 20 m cell that is 75% inside covers 400 / 10000 * 0.75 = 0.03, so a rate
                    ' of 200 adds 6 to the total.
                    areaCovered = cellSizeMeters * cellSizeMeters / 10000 * pointsNotOUtsideBoundaryPercentage
                    'multiply the rate by the area covered
                    totalProductInFieldForLoop = ThisRateCalculated * areaCovered
                    'add to total recommended
                    totalProductInField = totalProductInField + totalProductInFieldForLoop

                    'Add Rate to the Polygon
                    BroadcastMapPWXML32.AddRateToShapeVRTPolygon(vrtPolygonNo, ThisRateCalculated, i, 0, 0, 0, 0)

                    If CreviewLegend.FindValue(ThisRateCalculated) = False Then
                        CreviewLegend.AddNewTextValueAndColour(ThisRateCalculated.ToString(), ThisRateCalculated, CreviewColors.GetColor(CreviewLegend.GetNumColours))
                    End If

                    'Set the Polygon Fill Color
                    Dim PolygonColor As String
                    PolygonColor = CreviewLegend.GetColourForValue(ThisRateCalculated)
                    BroadcastMapPWXML32.SetShapeVRTPolygonColour(vrtPolygonNo, PolygonColor)
                End If

            Next
            ' Sorting happens once, after all rates are in and before the legend is written.
            CreviewLegend.SortTextValues()
            BroadcastMapPWXML32.AddNoteAndResultAsText("TotalProduct", Math.Round(totalProductInField, 3).ToString())
            BroadcastMapPWXML32.AddNoteAndResultAsText("FieldSize", Math.Round(BoundaryArea, 3).ToString())

            'Write this file out as a VRT Processed MapFile
            BroadcastMapPWXML32.WriteXMLDataToDisk(NewMapFilename, "BBCore", True, "WT3")
            ' Grid values are written beside the new map file, after the XML.
            BoundaryGridHelper.WriteGridValuesToFile(NewMapFilename)

            Snapshot.CreateSnapshotFromPWXMLUsingMercator(NewMapFilename, "", 1000, 1000, False, FertProducts.FertProductList(ProductIndex).Name, Color.AliceBlue, "", Nothing)
            'Save the Legend file

            CreviewLegend.WriteLegendFile(CreviewLegend.LegendFileNameFromFilename(NewMapFilename))
        End If

        ' If the nutrient map fails to load, NewMapFilename keeps the caller's value reduced to
        ' its file name, and the total returned is 0.
        NewMapFilename = Path.GetFileName(NewMapFilename)
        'Return total Product recommended for field
        BuildVRTMapGrid = totalProductInField

    End Function

    ''' <summary>
    ''' Zone counterpart of BuildVRTMapGrid: each contour polygon gets a rate from its first value
    ''' and is copied into a VRT polygon. A second pass over the VRT polygons then adds up rate
    ''' times CalcVRTPolySize. The contour polygons are kept because they are the zones, and
    ''' NewMapFilename ends as a bare file name, as in BuildVRTMapGrid.
    ''' </summary>
    Private Shared Function BuildVRTMapZone(ByVal BoundaryXMLFilename As String, ByVal NutrientMapXMLFilename As String, ByVal ProcessedFolder As String, ByVal SelectedCropId As Long, ByVal SelectedCropYield As Single,
                                            ByVal SelectedOrganicProductId As Long, ByVal SelectedOrganicRate As Single, ByVal SelectedFertId As Integer, ByRef NewMapFilename As String, ByVal NutrientToProcess As String, ByVal YearToProcess As Short) As Single
        Dim totalProductInField As Single = 0
        Dim i As Integer
        Dim BoundaryArea As Double
        Dim BoundaryPWXML32 As New Alriria.Libraries.PWXML.Win32.PWXML

        If BoundaryPWXML32.LoadXMLFile(BoundaryXMLFilename) Then
            BoundaryPWXML32.ReadWholeJob()
            BoundaryArea = BoundaryPWXML32.CalcAreaOfPolygon()
        End If

        Dim NutrientPWXML32 As New Alriria.Libraries.PWXML.Win32.PWXML
        Dim ProductIndex As Long
        Dim CropListIndex As Long
        Dim OrganicListIndex As Long
        Dim ThisRateCalculated As Double

        'Load Product Index of Fert selected
        ProductIndex = FertProducts.FindProductIndexbyId(SelectedFertId)
        'Load Product Index of Crop Index
        CropListIndex = Crops.FindIndexById(SelectedCropId)
        'Load Product Index of Organic Product
        OrganicListIndex = OrganicProducts.FindIndexById(SelectedOrganicProductId)

        'Load the file
        If NutrientPWXML32.LoadXMLFile(NutrientMapXMLFilename) Then
            'Read the whole Job
            NutrientPWXML32.ReadContourMapJob()

            'Describe the operation
            NutrientPWXML32.PWXMLHeader.OptypeId = Alriria.Libraries.PWXML.Win32.PWXMLOperationType.VARIABLERATEAPPLICATION
            NutrientPWXML32.PWXMLHeader.OpTypeName = "VRT- " & FertProducts.FertProductList(ProductIndex).Name
            NutrientPWXML32.PWXMLHeader.OpSubtypename = FertProducts.FertProductList(ProductIndex).Name

            'Add a single named rate column to our Polygons
            NutrientPWXML32.ClearShapeVRTPolygons()
            NutrientPWXML32.PWXMLPolyVRTRateColumnNames(0) = FertProducts.FertProductList(ProductIndex).Name

            ' Same naming as the grid builder, so a zone map "f.xml" for year 2 with "Prod" gives
            ' "f-Prodyr2.xml".
            NewMapFilename = BuildVRTMapFilenameFromNutrientFilename(NutrientMapXMLFilename, FertProducts.FertProductList(ProductIndex).Name, "yr" + YearToProcess.ToString)

            'Create a Legend
            Dim CreviewLegend As SnapshotLegend = New SnapshotLegend(False)
            CreviewLegend.colors.Clear()
            CreviewLegend.text.Clear()

            Dim CreviewColors As ColourHelper = New ColourHelper
            CreviewColors.NewListOfColor()

            CreviewLegend.AddNewTextValueAndColour("0", 0, CreviewColors.GetColor(0))

            'Populate the Legend and apply values to the zones
            For i = 0 To NutrientPWXML32.PWXMLContourMap.Polygons.Count - 1
                'Calculate the rate for the zone.
                If NutrientToProcess = "P" Then
                    ThisRateCalculated = Math.Round(CalcPRate(CSng(NutrientPWXML32.PWXMLContourMap.Polygons(i).Values(0)), CropListIndex, SelectedCropYield, OrganicListIndex, SelectedOrganicRate, ProductIndex))
                End If
                If NutrientToProcess = "K" Then
                    ThisRateCalculated = Math.Round(CalcKRate(CSng(NutrientPWXML32.PWXMLContourMap.Polygons(i).Values(0)), CropListIndex, SelectedCropYield, OrganicListIndex, SelectedOrganicRate, ProductIndex))
                End If
                If NutrientToProcess = "Mg" Then
                    ThisRateCalculated = Math.Round(CalcMgRate(CSng(NutrientPWXML32.PWXMLContourMap.Polygons(i).Values(0)), CropListIndex, SelectedCropYield, OrganicListIndex, SelectedOrganicRate, ProductIndex))
                End If

                'Add a shape VRT Polygon
                Dim vrtPolygonNo As Integer = NutrientPWXML32.AddShapeVRTPolygon()

                Dim j As Integer
                For j = 0 To NutrientPWXML32.PWXMLContourMap.Polygons(i).PointCount - 1
                    NutrientPWXML32.AddShapeVRTPoint(vrtPolygonNo, NutrientPWXML32.PWXMLContourMap.Polygons(i).Points(j).Longitude _
                                                                , NutrientPWXML32.PWXMLContourMap.Polygons(i).Points(j).Latitude)
                Next

                'Add Rate to the Polygon

                NutrientPWXML32.AddRateToShapeVRTPolygon(vrtPolygonNo, ThisRateCalculated, i, 0, 0, 0, 0)

                If CreviewLegend.FindValue(ThisRateCalculated) = False Then
                    CreviewLegend.AddNewTextValueAndColour(ThisRateCalculated.ToString(), ThisRateCalculated, CreviewColors.GetColor(CreviewLegend.GetNumColours))
                End If

                'Set the Polygon Fill Color
                Dim PolygonColor As String
                PolygonColor = CreviewLegend.GetColourForValue(ThisRateCalculated)
                NutrientPWXML32.SetShapeVRTPolygonColour(vrtPolygonNo, PolygonColor)
            Next


            ' The total is taken after all zones are added, reading rate column 0 of each VRT
            ' polygon, so a rate of 90 on 2.5 adds 225.
            For i = 0 To NutrientPWXML32.PWXMLPolyVRTPolygonsCount - 1
                'Calc the area of this polygon
                Dim areaInVRTpolygon As Double
                areaInVRTpolygon = NutrientPWXML32.CalcVRTPolySize(i)
                'multiply the first rate by the first area Mg rate per Ha
                Dim vrtPPolygonTotalProductForField As Single = NutrientPWXML32.PWXMLPolyVRTPolygons(i).Rates(0) * areaInVRTpolygon
                'add to total recommended
                totalProductInField = totalProductInField + vrtPPolygonTotalProductForField
            Next
            CreviewLegend.SortTextValues()
            NutrientPWXML32.AddNoteAndResultAsText("TotalProduct", Math.Round(totalProductInField, 3).ToString())
            NutrientPWXML32.AddNoteAndResultAsText("FieldSize", Math.Round(BoundaryArea, 3).ToString())

            'Write this file out as a VRT Processed MapFile
            NutrientPWXML32.WriteXMLDataToDisk(NewMapFilename, "BBCore", True, "WT3")

            Snapshot.CreateSnapshotFromPWXMLUsingMercator(NewMapFilename, "", 1000, 1000, False, FertProducts.FertProductList(ProductIndex).Name, Color.AliceBlue, "", Nothing)
            'Save the Legend file

            CreviewLegend.WriteLegendFile(CreviewLegend.LegendFileNameFromFilename(NewMapFilename))

        End If

        ' Reduced to the file name whether or not the nutrient map loaded.
        NewMapFilename = System.IO.Path.GetFileName(NewMapFilename)
        BuildVRTMapZone = totalProductInField
    End Function

    ''' <summary>
    ''' List-based rate for P: CropIndex selects the crop whose band fields give the base rate, with
    ''' PNoRate used at exactly 0 ppm. The uplift uses the crop's AssumedYield and OfftakeP. Organic
    ''' P is AvailPPerT times OrganicRate. The result is divided by the product's AvailPercent as
    ''' stored and is not clamped, so it can come out negative.
    ''' </summary>
    Private Shared Function CalcPRate(ByVal ppm As Single, ByVal CropIndex As Long, ByVal CropTargetYield As Single, ByVal OrganicIndex As Long, ByVal OrganicRate As Single, ByVal FertProductIndex As Long) As Single
        Dim rateOfP, padjustment, organicP, P2O5Percent As Single
        rateOfP = 0
        padjustment = 0
        organicP = 0

        If ppm = 0 Then rateOfP = Crops.CropList(CropIndex).PNoRate
        If ppm >= 1 And ppm < 10 Then rateOfP = Crops.CropList(CropIndex).P0
        If ppm >= 10 And ppm < 13 Then rateOfP = Crops.CropList(CropIndex).P_1
        If ppm >= 13 And ppm < 16 Then rateOfP = Crops.CropList(CropIndex).P1
        If ppm >= 16 And ppm < 21 Then rateOfP = Crops.CropList(CropIndex).P_2
        If ppm >= 21 And ppm < 26 Then rateOfP = Crops.CropList(CropIndex).P2
        If ppm >= 26 And ppm < 36 Then rateOfP = Crops.CropList(CropIndex).P_3
        If ppm >= 36 And ppm < 46 Then rateOfP = Crops.CropList(CropIndex).P3
        If ppm >= 46 And ppm < 58 Then rateOfP = Crops.CropList(CropIndex).P_4
        If ppm >= 58 And ppm < 71 Then rateOfP = Crops.CropList(CropIndex).P4
        If ppm >= 71 And ppm < 85 Then rateOfP = Crops.CropList(CropIndex).P_5
        If ppm >= 85 And ppm < 9999 Then rateOfP = Crops.CropList(CropIndex).P5

        If rateOfP <> 0 And Crops.CropList(CropIndex).AssumedYield <> 0 Then
            'check for yield adjustment
            If CropTargetYield > Crops.CropList(CropIndex).AssumedYield Then
                'increase by yield adjust * offtake of P
                padjustment = ((CropTargetYield - Crops.CropList(CropIndex).AssumedYield) * Crops.CropList(CropIndex).OfftakeP)
            End If
        End If

        ' An organic index of 0 or below adds no organic credit.
        If OrganicIndex > 0 Then
            organicP = OrganicProducts.OrganicProductList(OrganicIndex).AvailPPerT * OrganicRate
        End If
        ' AvailPercent is used directly as the divisor, without the /100 that the DTO overload
        ' applies.
        P2O5Percent = FertProducts.FertProductList(FertProductIndex).AvailPercent
        CalcPRate = (rateOfP + padjustment - organicP) / P2O5Percent
    End Function

    ''' <summary>
    ''' K version: KNoRate at 0 ppm, the same K bands as the DTO overload, and an uplift from
    ''' OfftakeK. The organic credit is AvailKPerT times OrganicRate, and the result is divided by
    ''' AvailPercent without a clamp.
    ''' </summary>
    Private Shared Function CalcKRate(ByVal ppm As Single, ByVal CropIndex As Long, ByVal CropTargetYield As Single, ByVal OrganicIndex As Long, ByVal OrganicRate As Single, ByVal FertProductIndex As Long) As Single
        Dim rateOfK, kadjustment, organicK, K2oPercent As Single
        rateOfK = 0
        kadjustment = 0
        organicK = 0

        If ppm = 0 Then rateOfK = Crops.CropList(CropIndex).KNoRate
        If ppm >= 1 And ppm < 60 Then rateOfK = Crops.CropList(CropIndex).K0
        If ppm >= 60 And ppm < 90 Then rateOfK = Crops.CropList(CropIndex).K_1
        If ppm >= 90 And ppm < 120 Then rateOfK = Crops.CropList(CropIndex).K1
        If ppm >= 120 And ppm < 180 Then rateOfK = Crops.CropList(CropIndex).K_2
        If ppm >= 180 And ppm < 240 Then rateOfK = Crops.CropList(CropIndex).K2
        If ppm >= 240 And ppm < 320 Then rateOfK = Crops.CropList(CropIndex).K_3
        If ppm >= 320 And ppm < 400 Then rateOfK = Crops.CropList(CropIndex).K3
        If ppm >= 400 And ppm < 500 Then rateOfK = Crops.CropList(CropIndex).K_4
        If ppm >= 500 And ppm < 600 Then rateOfK = Crops.CropList(CropIndex).K4
        If ppm >= 600 And ppm < 750 Then rateOfK = Crops.CropList(CropIndex).K_5
        If ppm >= 750 And ppm < 9999 Then rateOfK = Crops.CropList(CropIndex).K5

        If rateOfK <> 0 And Crops.CropList(CropIndex).AssumedYield <> 0 Then
            'check for yield adjustment
            If CropTargetYield > Crops.CropList(CropIndex).AssumedYield Then
                'increase by yield adjust * Offtake K
                kadjustment = ((CropTargetYield - Crops.CropList(CropIndex).AssumedYield) * Crops.CropList(CropIndex).OfftakeK)
            End If
        End If

        If OrganicIndex > 0 Then
            organicK = OrganicProducts.OrganicProductList(OrganicIndex).AvailKPerT * OrganicRate
        End If
        K2oPercent = FertProducts.FertProductList(FertProductIndex).AvailPercent
        CalcKRate = (rateOfK + kadjustment - organicK) / K2oPercent
    End Function

    ''' <summary>
    ''' Mg version: MgNoRate at 0 ppm and no yield uplift. The organic credit is AvailMgPerT times
    ''' OrganicRate, and the result is divided by AvailPercent without a clamp. Mg_2 of 40 with no
    ''' organic input and AvailPercent 0.2 gives 200.
    ''' </summary>
    Private Shared Function CalcMgRate(ByVal ppm As Single, ByVal CropIndex As Long, ByVal CropTargetYield As Single, ByVal OrganicIndex As Long, ByVal OrganicRate As Single, ByVal FertProductIndex As Long) As Single
        Dim rateOfMg, organicMg, MgPercent As Single
        rateOfMg = 0
        organicMg = 0

        If ppm = 0 Then rateOfMg = Crops.CropList(CropIndex).MgNoRate
        If ppm >= 1 And ppm < 25 Then rateOfMg = Crops.CropList(CropIndex).Mg0
        If ppm >= 25 And ppm < 32 Then rateOfMg = Crops.CropList(CropIndex).Mg_1
        If ppm >= 32 And ppm < 50 Then rateOfMg = Crops.CropList(CropIndex).Mg1
        If ppm >= 50 And ppm < 75 Then rateOfMg = Crops.CropList(CropIndex).Mg_2
        If ppm >= 75 And ppm < 100 Then rateOfMg = Crops.CropList(CropIndex).Mg2
        If ppm >= 100 And ppm < 137 Then rateOfMg = Crops.CropList(CropIndex).Mg_3
        If ppm >= 137 And ppm < 175 Then rateOfMg = Crops.CropList(CropIndex).Mg3
        If ppm >= 175 And ppm < 250 Then rateOfMg = Crops.CropList(CropIndex).Mg4
        If ppm >= 250 And ppm < 9999 Then rateOfMg = Crops.CropList(CropIndex).Mg5

        If OrganicIndex > 0 Then
            organicMg = OrganicProducts.OrganicProductList(OrganicIndex).AvailMgPerT * OrganicRate
        End If
        MgPercent = FertProducts.FertProductList(FertProductIndex).AvailPercent
        CalcMgRate = (rateOfMg - organicMg) / MgPercent
    End Function
#End Region
End Class
