' Converts a farm's stored map and job data into shapefile sets (.shp, .shx and .dbf) under a root
' folder. ExportShapeForFarm reads the template's flags and, for each enabled layer kind, hands
' the list of ShapeExportDTO items to one of two routines. A combined routine merges every field
' into one farm-wide file and grows a bounding box across all inputs; an individual routine writes
' one file set per field. The writing routines share one path: resolve an XML file name through
' APIFileIO, load and parse it with PWXML, add geometry to a PWShape and one attribute row per
' shape to a PWDBase from the matching NewDBaseFor... factory, then write the three files. The
' factories and the Add...RecordToDBase helpers must agree on column order and widths, because
' rows are filled by column position.
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.PWXML.Win32

Public Class ShapeExportHelper

    ''' <summary>
    ''' Entry point. Each layer kind is handled on its own, in a fixed order, so a template may
    ''' enable any mix. OptionCombineMaps chooses, for every kind at once, between one farm-wide
    ''' file set named after selectedFarm and one file set per field. rootFolder is joined to file
    ''' names with no separator added, so it must already end in a path separator: with rootFolder
    ''' "exports\" and farm "North", combined boundaries land in exports\North-Boundaries.shp. Files
    ''' written by earlier kinds stay on disk if a later kind throws.
    ''' </summary>
    Public Shared Sub ExportShapeForFarm(export As List(Of ShapeExportDTO), rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO)

        'Work boundaries
        If template.ExportWorkingBoundary Then
            ' Working boundaries come from each DTO's WorkingBoundary map. Field boundaries below
            ' use FieldBoundary and are written under a different file-name suffix, so both kinds
            ' can be exported for one farm side by side.
            If template.OptionCombineMaps Then
                ExportCombinedBoundaries(export, rootFolder, template, selectedFarm)
            Else
                ExportIndividualBoundaries(export, rootFolder, template, selectedFarm)
            End If
        End If

        'field boundaries
        If template.ExportFieldBoundary Then
            If template.OptionCombineMaps Then
                ExportCombinedFieldBoundaries(export, rootFolder, template, selectedFarm)
            Else
                ExportIndividualFieldBoundaries(export, rootFolder, template, selectedFarm)
            End If
        End If

        'soil samples
        If template.ExportSamples Then
            ' Soil samples are read from each DTO's SampleJob, a job rather than a map, and become
            ' point shapes rather than polygons.
            If template.OptionCombineMaps Then
                ExportCombinedSoilSamples(export, rootFolder, template, selectedFarm)
            Else
                ExportIndividualSoilSamples(export, rootFolder, template, selectedFarm)
            End If
        End If

        'zone maps - we export raw data for zone maps
        If template.ExportZoneMaps Then
            ' Zone maps are exported polygon by polygon from the file's poly-lines, with only an
            ' ID column as attributes.
            If template.OptionCombineMaps Then
                ExportCombinedZoneMaps(export, rootFolder, template, selectedFarm)
            Else
                ExportIndividualZoneMaps(export, rootFolder, template, selectedFarm)
            End If
        End If

        'contour maps - we export maps for contour maps
        If template.ExportContourMaps Or template.ExportECData Then
            ' Either flag leads here. In combined mode the template's MapP to MapECAltitude flags
            ' pick the layers; the individual path exports every map the DTO carries.
            If template.OptionCombineMaps Then
                'We've decided to always export the contour maps if EC are exported so just call one export routine
                ExportCombinedContourMaps(export, rootFolder, template, selectedFarm)
            Else
                'We've decided to always export the contour maps if EC are exported so just call one export routine
                ExportIndividualContourMaps(export, rootFolder, template, selectedFarm)
            End If
        End If

        'raw ec data
        If template.ExportECData AndAlso template.MapECRaw Then
            ' Raw scan points are written in addition to the EC contour files above, and only when
            ' MapECRaw is also set.
            If template.OptionCombineMaps Then
                ExportCombinedSoilScans(export, rootFolder, template, selectedFarm)
            Else
                ExportIndividualSoilScans(export, rootFolder, template, selectedFarm)
            End If
        End If

        'vrt maps 
        If template.ExportVRT Then
            ' Each enabled product and year pair gets its own file set. P, K and Mg take years 1
            ' to 4, while Lime takes only years 1 and 2, matching the cases ExtractFilenameFromVRT
            ' resolves. With ProductK, Year1 and Year3 set for a farm named North, two combined
            ' files are written: North-VRTK-1 and North-VRTK-3.
            If template.OptionCombineMaps Then
                If template.Year1 And template.ProductP Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "P", 1)
                If template.Year2 And template.ProductP Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "P", 2)
                If template.Year3 And template.ProductP Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "P", 3)
                If template.Year4 And template.ProductP Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "P", 4)
                If template.Year1 And template.ProductK Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "K", 1)
                If template.Year2 And template.ProductK Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "K", 2)
                If template.Year3 And template.ProductK Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "K", 3)
                If template.Year4 And template.ProductK Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "K", 4)
                If template.Year1 And template.ProductMg Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "Mg", 1)
                If template.Year2 And template.ProductMg Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "Mg", 2)
                If template.Year3 And template.ProductMg Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "Mg", 3)
                If template.Year4 And template.ProductMg Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "Mg", 4)
                If template.Year1 And template.ProductLime Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "Lime", 1)
                If template.Year2 And template.ProductLime Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "Lime", 2)
            Else
                ' Individual mode repeats the same product and year grid, writing one file set per
                ' field for each enabled pair.
                If template.Year1 And template.ProductP Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "P", 1)
                If template.Year2 And template.ProductP Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "P", 2)
                If template.Year3 And template.ProductP Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "P", 3)
                If template.Year4 And template.ProductP Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "P", 4)
                If template.Year1 And template.ProductK Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "K", 1)
                If template.Year2 And template.ProductK Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "K", 2)
                If template.Year3 And template.ProductK Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "K", 3)
                If template.Year4 And template.ProductK Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "K", 4)
                If template.Year1 And template.ProductMg Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "Mg", 1)
                If template.Year2 And template.ProductMg Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "Mg", 2)
                If template.Year3 And template.ProductMg Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "Mg", 3)
                If template.Year4 And template.ProductMg Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "Mg", 4)
                If template.Year1 And template.ProductLime Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "Lime", 1)
                If template.Year2 And template.ProductLime Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "Lime", 2)
            End If
        End If

        'vrt maps other
        If template.ExportVRTOther Then
            ' Seed and N1 to N5 have no year, so the optional year stays Nothing.
            ' ExtractFilenameFromVRT then matches on product alone, and file names get no year
            ' suffix, e.g. North-VRTSeed.
            If template.OptionCombineMaps Then
                If template.ProductSeed Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "Seed")
                If template.ProductN1 Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "N1")
                If template.ProductN2 Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "N2")
                If template.ProductN3 Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "N3")
                If template.ProductN4 Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "N4")
                If template.ProductN5 Then ExportCombinedVRTMaps(export, rootFolder, template, selectedFarm, "N5")
            Else
                If template.ProductSeed Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "Seed")
                If template.ProductN1 Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "N1")
                If template.ProductN2 Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "N2")
                If template.ProductN3 Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "N3")
                If template.ProductN4 Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "N4")
                If template.ProductN5 Then ExportIndividualVRTMaps(export, rootFolder, template, selectedFarm, "N5")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds an empty dBase III table with an ID column (numeric, width 5, one decimal) and a
    ''' 30-character FIELD column. AddFieldnameToBoundaryDBase fills these by position 0 and 1, so
    ''' their order must not change. Today's year, month and day are passed to the constructor.
    ''' </summary>
    Private Shared Function NewDBaseForBoundary() As PWDBase

        Dim exportdbf As New PWDBase(DBFFILETYPE.e_dBaseIII, Now.Year, Now.Month, Now.Day)

        exportdbf.AddDBFField("ID", FieldType.Numeric, 5, 1)
        exportdbf.AddDBFField("FIELD", FieldType.Charactor, 30, 0)

        Return exportdbf

    End Function

    ''' <summary>
    ''' Soil sample table with ID and SAMPLE columns, both numeric with width 5 and one decimal.
    ''' AddSoilSampleRecordToDBase fills them at positions 0 and 1.
    ''' </summary>
    Public Shared Function NewDBaseForSoilSample() As PWDBase

        Dim exportdbf As New PWDBase(DBFFILETYPE.e_dBaseIII, Now.Year, Now.Month, Now.Day)

        exportdbf.AddDBFField("ID", FieldType.Numeric, 5, 1)
        exportdbf.AddDBFField("SAMPLE", FieldType.Numeric, 5, 1)

        Return exportdbf

    End Function

    ''' <summary>
    ''' Soil scan table with ID, SHALLOW, DEEP and ALTITUDE columns, each numeric with width 5 and
    ''' one decimal. AddSoilScanRecordToDBase writes them at positions 0 to 3 in this order, so
    ''' reordering the fields here would put values under the wrong headings.
    ''' </summary>
    Public Shared Function NewDBaseForSoilScan() As PWDBase

        Dim exportdbf As New PWDBase(DBFFILETYPE.e_dBaseIII, Now.Year, Now.Month, Now.Day)

        exportdbf.AddDBFField("ID", FieldType.Numeric, 5, 1)
        exportdbf.AddDBFField("SHALLOW", FieldType.Numeric, 5, 1)
        exportdbf.AddDBFField("DEEP", FieldType.Numeric, 5, 1)
        exportdbf.AddDBFField("ALTITUDE", FieldType.Numeric, 5, 1)

        Return exportdbf

    End Function

    ''' <summary>
    ''' Zone map table holding only the numeric ID column; zone polygons carry no value of their own
    ''' in this export.
    ''' </summary>
    Private Shared Function NewDBaseForZoneMap() As PWDBase

        Dim exportdbf As New PWDBase(DBFFILETYPE.e_dBaseIII, Now.Year, Now.Month, Now.Day)

        exportdbf.AddDBFField("ID", FieldType.Numeric, 5, 1)

        Return exportdbf

    End Function

    ''' <summary>
    ''' Contour table with ID plus one numeric column named by contourColumn. That name is a key
    ''' such as "P" in combined mode, or the map file's first value name in individual mode.
    ''' AddContourMapRecordToDBase writes the value into position 1.
    ''' </summary>
    Public Shared Function NewDBaseForContourMap(contourColumn As String) As PWDBase

        Dim exportdbf As New PWDBase(DBFFILETYPE.e_dBaseIII, Now.Year, Now.Month, Now.Day)

        exportdbf.AddDBFField("ID", FieldType.Numeric, 5, 1)
        exportdbf.AddDBFField(contourColumn, FieldType.Numeric, 5, 1)

        Return exportdbf

    End Function

    ''' <summary>
    ''' Rate table for VRT maps. When includeID is set, an ID column comes first and the rate column
    ''' second; otherwise the rate is the only column. The rate column is width 8 with one decimal,
    ''' wider than the other tables' numbers. AddVRTMapRecordToDBase must receive the same includeID
    ''' so its column positions line up.
    ''' </summary>
    Private Shared Function NewDBaseForVRTMap(optypeName As String, includeID As Boolean) As PWDBase

        Dim exportdbf As New PWDBase(DBFFILETYPE.e_dBaseIII, Now.Year, Now.Month, Now.Day)

        If includeID Then exportdbf.AddDBFField("ID", FieldType.Numeric, 5, 1)

        ' A name containing "VRT-" anywhere has its first four characters dropped and is then
        ' trimmed, so "VRT- Seed" gives column "Seed". The callers here pass plain product names
        ' such as "P" or "N1", which are used unchanged. The length test keeps "VRT-" on its own
        ' from producing an empty column name.
        If optypeName.Contains("VRT-") AndAlso optypeName.Length > 4 Then
            exportdbf.AddDBFField(optypeName.Substring(4).Trim, FieldType.Numeric, 8, 1)
        Else
            exportdbf.AddDBFField(optypeName, FieldType.Numeric, 8, 1)
        End If

        Return exportdbf

    End Function

    ''' <summary>
    ''' Appends one row to a table from NewDBaseForBoundary. The index is formatted with one decimal
    ''' (3 becomes "3.0") into the ID column, and fieldName goes into the 30-character FIELD column.
    ''' Callers pass the zero-based shape count, so the first boundary row has ID "0.0".
    ''' </summary>
    Private Shared Sub AddFieldnameToBoundaryDBase(index As Int16, fieldName As String, ByRef dbaseFile As PWDBase)
        Dim rnum As Integer

        rnum = dbaseFile.AddDBFRecord()
        dbaseFile.SetRecordValueForColumnForNumber(0, rnum, index.ToString("0.0"), 5)
        dbaseFile.SetRecordValueForColumnForText(1, rnum, fieldName, 30)

    End Sub

    ''' <summary>
    ''' Appends one soil sample row. Both values are formatted with one decimal to match the column
    ''' definitions, so sample 17 is stored as "17.0". Callers pass a one-based index, so the first
    ''' sample row has ID "1.0".
    ''' </summary>
    Public Shared Sub AddSoilSampleRecordToDBase(index As Int16, sample As Integer, ByRef dbaseFile As PWDBase)
        Dim rnum As Integer

        rnum = dbaseFile.AddDBFRecord()
        dbaseFile.SetRecordValueForColumnForNumber(0, rnum, index.ToString("0.0"), 5)
        dbaseFile.SetRecordValueForColumnForNumber(1, rnum, sample.ToString("0.0"), 5)

    End Sub

    ''' <summary>
    ''' Appends one soil scan row, with all four values rounded to one decimal by the "0.0" format;
    ''' a shallow reading of 12.345 is stored as "12.3". ToString uses the current culture, so the
    ''' decimal separator follows the machine's settings.
    ''' </summary>
    Public Shared Sub AddSoilScanRecordToDBase(index As Int16, shallow As Double, deep As Double, altitude As Double, ByRef dbaseFile As PWDBase)
        Dim rnum As Integer

        rnum = dbaseFile.AddDBFRecord()
        dbaseFile.SetRecordValueForColumnForNumber(0, rnum, index.ToString("0.0"), 5)
        dbaseFile.SetRecordValueForColumnForNumber(1, rnum, shallow.ToString("0.0"), 5)
        dbaseFile.SetRecordValueForColumnForNumber(2, rnum, deep.ToString("0.0"), 5)
        dbaseFile.SetRecordValueForColumnForNumber(3, rnum, altitude.ToString("0.0"), 5)


    End Sub

    ''' <summary>
    ''' Appends a row carrying only the ID. The zone exports pass the zero-based polygon count.
    ''' </summary>
    Private Shared Sub AddZoneMapRecordToDBase(index As Int16, ByRef dbaseFile As PWDBase)
        Dim rnum As Integer

        rnum = dbaseFile.AddDBFRecord()
        dbaseFile.SetRecordValueForColumnForNumber(0, rnum, index.ToString("0.0"), 5)

    End Sub

    ''' <summary>
    ''' Appends a contour row with the ID and the polygon's value, each with one decimal. The
    ''' contour exports pass a one-based index.
    ''' </summary>
    Private Shared Sub AddContourMapRecordToDBase(index As Int16, value As Double, ByRef dbaseFile As PWDBase)
        Dim rnum As Integer

        rnum = dbaseFile.AddDBFRecord()
        dbaseFile.SetRecordValueForColumnForNumber(0, rnum, index.ToString("0.0"), 5)
        dbaseFile.SetRecordValueForColumnForNumber(1, rnum, value.ToString("0.0"), 5)

    End Sub

    ''' <summary>
    ''' Appends a VRT row. The rate is formatted once with one decimal (42.27 becomes "42.3"). It
    ''' goes into column 1 when the ID is present and into column 0 when it is not, always with
    ''' width 8 to match NewDBaseForVRTMap. The ID, when included, is the zero-based polygon count
    ''' passed by the callers.
    ''' </summary>
    Private Shared Sub AddVRTMapRecordToDBase(index As Int16, rate As Single, ByRef dbaseFile As PWDBase, includeID As Boolean)
        Dim rnum As Integer
        Dim srate As String

        rnum = dbaseFile.AddDBFRecord()
        srate = String.Format("{0:0.0}", rate)

        If includeID Then
            String.Format("{0:0.0}", index)
            dbaseFile.SetRecordValueForColumnForNumber(0, rnum, index.ToString("0.0"), 5)
            dbaseFile.SetRecordValueForColumnForNumber(1, rnum, srate, 8)
        Else
            dbaseFile.SetRecordValueForColumnForNumber(0, rnum, srate, 8)
        End If

    End Sub

    'export data from pwxml and dbase to shp and dbf using pwshape library
    Private Shared Sub ExportCombinedBoundaries(exportDTO As List(Of ShapeExportDTO), rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO)
        ' Merges the working boundary of every DTO into one polygon shapefile for the farm. A
        ' single PWXML reader is reused to load each file in turn, while one PWShape and one table
        ' collect every polygon. The PWShape starts with zero extents, which are replaced after
        ' the loop by the union of the loaded files' header extents.
        Dim xmlfile As New PWXML
        Dim exportdbf As PWDBase = NewDBaseForBoundary()
        Dim exportXSF As New PWShape(1000, PWXML_HEADER.e_SHAPE_POLYGON, 0, 0, 0, 0, 0, 0, 0, 0)
        ' i and iAllDBFCount are Int16, so point and polygon counts are limited to 32767.
        Dim i As Int16

        Dim gminx As Double
        Dim gminy As Double
        Dim gmaxx As Double
        Dim gmaxy As Double

        ' firstRound seeds the running extents from the first file actually exported, so the zeros
        ' the Doubles start with never enter Min or Max. With longitudes between -1.5 and -1.0,
        ' seeding with 0 would leave the maximum X at 0.
        Dim firstRound As Boolean = True
        ' iAllDBFCount counts the polygons written so far. It is the zero-based position of the
        ' polygon being built and one less than that polygon's shape record number.
        Dim iAllDBFCount As Int16 = 0

        For Each export As ShapeExportDTO In exportDTO

            Dim aPoly = APIFileIO.GetXMLFilenameForMap(export.WorkingBoundary)

            ' A DTO with no file name for its boundary, or whose file fails to load, is skipped
            ' and adds nothing to the output.
            If aPoly Is Nothing Then Continue For

            If Not xmlfile.LoadXMLFile(aPoly) Then
                Continue For
            End If

            ' The header extents used below are read only after these three calls on the loaded
            ' file.
            xmlfile.ReadXMLHeaderRecord()
            xmlfile.ReadWholeJob()
            xmlfile.CalcSquareExtents()

            ' A file with no points adds no polygon, no table row and no extents.
            If xmlfile.PWXMLPointCount > 0 Then
                ' The polygon's bounding box comes straight from the file header, because one
                ' boundary file becomes exactly one polygon.
                exportXSF.AddPolygonObject(xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY)
                ' Shape records are numbered from 1 (iAllDBFCount + 1). Points are added at
                ' zero-based position iAllDBFCount, which is the polygon just added.
                exportXSF.AddPWShapeRecord(iAllDBFCount + 1, ShapeType.POLYGON)

                For i = 0 To xmlfile.PWXMLPointCount - 1
                    ' Points go in as longitude then latitude, the X and Y order used throughout
                    ' this class.
                    exportXSF.AddPointToPolygonObject(iAllDBFCount, xmlfile.PWXMLPoints(i).Longitude, xmlfile.PWXMLPoints(i).Latitude)
                Next

                ' The FIELD column takes the DTO's field name; the individual export instead uses
                ' the name stored in the file header.
                AddFieldnameToBoundaryDBase(iAllDBFCount, export.Field.Name, exportdbf)

                If firstRound Then
                    firstRound = False
                    gminx = xmlfile.PWXMLHeader.MinX
                    gminy = xmlfile.PWXMLHeader.MinY
                    gmaxx = xmlfile.PWXMLHeader.MaxX
                    gmaxy = xmlfile.PWXMLHeader.MaxY
                Else
                    gminx = Math.Min(xmlfile.PWXMLHeader.MinX, gminx)
                    gminy = Math.Min(xmlfile.PWXMLHeader.MinY, gminy)
                    gmaxx = Math.Max(xmlfile.PWXMLHeader.MaxX, gmaxx)
                    gmaxy = Math.Max(xmlfile.PWXMLHeader.MaxY, gmaxy)
                End If

                iAllDBFCount += 1

            End If

        Next

        ' If nothing was collected, no files are written at all. This also avoids writing a header
        ' whose extents are still the zero defaults.
        If exportXSF.PWShapeRecords.Count = 0 Then Exit Sub

        ' Replaces the placeholder zero extents with the union computed across all exported files.
        exportXSF.PWShapeHeader.PWShapeMinX = gminx
        exportXSF.PWShapeHeader.PWShapeMinY = gminy
        exportXSF.PWShapeHeader.PWShapeMaxX = gmaxx
        exportXSF.PWShapeHeader.PWShapeMaxY = gmaxy

        ' The file set is named after the farm plus a fixed suffix, e.g. North-Boundaries, shared
        ' by the .shp, .shx and .dbf files. A later run with the same farm and folder targets the
        ' same names.
        Dim xsfFilename = selectedFarm.Name & "-" & "Boundaries"
        Dim myFullFName As String = String.Format("{0}{1}.shp", rootFolder, xsfFilename)
        Dim myFullDBFFName = String.Format("{0}{1}.dbf", rootFolder, xsfFilename)
        Dim myFullShxFName = String.Format("{0}{1}.shx", rootFolder, xsfFilename)

        exportXSF.WriteShapeFile(myFullFName)
        exportXSF.WriteShxFile(myFullShxFName)
        ' OptionJohnDeereFormat switches the table writer to DBFWriteJohnDeereFile; otherwise
        ' DBFWriteFile is called with False. The VRT exports instead pass the flag straight to
        ' DBFWriteFile.
        If template.OptionJohnDeereFormat Then
            exportdbf.DBFWriteJohnDeereFile(myFullDBFFName)
        Else
            exportdbf.DBFWriteFile(myFullDBFFName, False)
        End If

    End Sub

    Private Shared Sub ExportIndividualBoundaries(exportDTO As List(Of ShapeExportDTO), rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO)
        ' Writes one polygon file set per DTO from its WorkingBoundary. Fresh PWShape and table
        ' objects are created for each file that has points, so nothing carries over between
        ' fields. The shape's extents come straight from that file's header, so no separate extent
        ' tracking is needed.
        Dim xmlfile As New PWXML
        Dim exportdbf As PWDBase
        Dim exportXSF As PWShape
        Dim iAllDBFCount As Int16

        For Each export As ShapeExportDTO In exportDTO

            Dim aPoly = APIFileIO.GetXMLFilenameForMap(export.WorkingBoundary)

            If aPoly Is Nothing Then Continue For

            If Not xmlfile.LoadXMLFile(aPoly) Then
                Continue For
            End If

            xmlfile.ReadXMLHeaderRecord()
            xmlfile.ReadWholeJob()
            xmlfile.CalcSquareExtents()

            If xmlfile.PWXMLPointCount > 0 Then
                exportdbf = NewDBaseForBoundary()
                exportXSF = New PWShape(1000, PWXML_HEADER.e_SHAPE_POLYGON, xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY, 0, 0, 0, 0)
                ' Reset to 0 for each file, so every individual file has one shape record numbered
                ' 1 and one row with ID "0.0".
                iAllDBFCount = 0
                exportXSF.AddPolygonObject(xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY)
                exportXSF.AddPWShapeRecord(iAllDBFCount + 1, ShapeType.POLYGON)

                For i As Int16 = 0 To xmlfile.PWXMLPointCount - 1
                    exportXSF.AddPointToPolygonObject(iAllDBFCount, xmlfile.PWXMLPoints(i).Longitude, xmlfile.PWXMLPoints(i).Latitude)
                Next

                ' The FIELD value here comes from the loaded file's header, not from
                ' export.Field.Name, which is used only for the output file name.
                AddFieldnameToBoundaryDBase(iAllDBFCount, xmlfile.PWXMLHeader.FieldName, exportdbf)

                ' The name is the field, then the fixed suffix, then the farm, e.g.
                ' F1-Boundaries-North. Two DTOs with the same field name map to the same file
                ' names.
                Dim xsfFilename = export.Field.Name & "-" & "Boundaries" & "-" & selectedFarm.Name
                Dim myFullFName As String = String.Format("{0}{1}.shp", rootFolder, xsfFilename)
                Dim myFullDBFFName = String.Format("{0}{1}.dbf", rootFolder, xsfFilename)
                Dim myFullShxFName = String.Format("{0}{1}.shx", rootFolder, xsfFilename)

                exportXSF.WriteShapeFile(myFullFName)
                exportXSF.WriteShxFile(myFullShxFName)
                If template.OptionJohnDeereFormat Then
                    exportdbf.DBFWriteJohnDeereFile(myFullDBFFName)
                Else
                    exportdbf.DBFWriteFile(myFullDBFFName, False)
                End If

            End If

        Next

    End Sub


    'export data from pwxml and dbase to shp and dbf using pwshape library
    Private Shared Sub ExportCombinedFieldBoundaries(exportDTO As List(Of ShapeExportDTO), rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO)
        ' Same merge as ExportCombinedBoundaries, but it reads each DTO's FieldBoundary map and
        ' writes under the suffix "Field Boundaries", so both boundary kinds can be exported for
        ' one farm without sharing file names.
        Dim xmlfile As New PWXML
        Dim exportdbf As PWDBase = NewDBaseForBoundary()
        Dim exportXSF As New PWShape(1000, PWXML_HEADER.e_SHAPE_POLYGON, 0, 0, 0, 0, 0, 0, 0, 0)
        Dim i As Int16

        Dim gminx As Double
        Dim gminy As Double
        Dim gmaxx As Double
        Dim gmaxy As Double

        Dim firstRound As Boolean = True

        Dim iAllDBFCount As Int16 = 0

        For Each export As ShapeExportDTO In exportDTO

            Dim aPoly = APIFileIO.GetXMLFilenameForMap(export.FieldBoundary)
            If aPoly Is Nothing Then Continue For

            If Not xmlfile.LoadXMLFile(aPoly) Then
                Continue For
            End If

            xmlfile.ReadXMLHeaderRecord()
            xmlfile.ReadWholeJob()
            xmlfile.CalcSquareExtents()

            If xmlfile.PWXMLPointCount > 0 Then
                exportXSF.AddPolygonObject(xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY)
                exportXSF.AddPWShapeRecord(iAllDBFCount + 1, ShapeType.POLYGON)

                For i = 0 To xmlfile.PWXMLPointCount - 1
                    exportXSF.AddPointToPolygonObject(iAllDBFCount, xmlfile.PWXMLPoints(i).Longitude, xmlfile.PWXMLPoints(i).Latitude)
                Next

                AddFieldnameToBoundaryDBase(iAllDBFCount, export.Field.Name, exportdbf)

                If firstRound Then
                    firstRound = False
                    gminx = xmlfile.PWXMLHeader.MinX
                    gminy = xmlfile.PWXMLHeader.MinY
                    gmaxx = xmlfile.PWXMLHeader.MaxX
                    gmaxy = xmlfile.PWXMLHeader.MaxY
                Else
                    gminx = Math.Min(xmlfile.PWXMLHeader.MinX, gminx)
                    gminy = Math.Min(xmlfile.PWXMLHeader.MinY, gminy)
                    gmaxx = Math.Max(xmlfile.PWXMLHeader.MaxX, gmaxx)
                    gmaxy = Math.Max(xmlfile.PWXMLHeader.MaxY, gmaxy)
                End If

                iAllDBFCount += 1

            End If

        Next

        If exportXSF.PWShapeRecords.Count = 0 Then Exit Sub

        exportXSF.PWShapeHeader.PWShapeMinX = gminx
        exportXSF.PWShapeHeader.PWShapeMinY = gminy
        exportXSF.PWShapeHeader.PWShapeMaxX = gmaxx
        exportXSF.PWShapeHeader.PWShapeMaxY = gmaxy

        ' The farm name plus the fixed suffix, e.g. North-Field Boundaries; the space is kept in
        ' the file name.
        Dim xsfFilename As String = selectedFarm.Name & "-" & "Field Boundaries"
        Dim myFullFName As String = String.Format("{0}{1}.shp", rootFolder, xsfFilename)
        Dim myFullDBFFName As String = String.Format("{0}{1}.dbf", rootFolder, xsfFilename)
        Dim myFullShxFName As String = String.Format("{0}{1}.shx", rootFolder, xsfFilename)

        exportXSF.WriteShapeFile(myFullFName)
        exportXSF.WriteShxFile(myFullShxFName)
        If template.OptionJohnDeereFormat Then
            exportdbf.DBFWriteJohnDeereFile(myFullDBFFName)
        Else
            exportdbf.DBFWriteFile(myFullDBFFName, False)
        End If

    End Sub

    ''' <summary>
    ''' Per-field counterpart of ExportCombinedFieldBoundaries. It writes one file set per DTO whose
    ''' FieldBoundary loads and has points, named like F1-Field Boundaries-North, with the FIELD
    ''' column taken from the file header.
    ''' </summary>
    Private Shared Sub ExportIndividualFieldBoundaries(exportDTO As List(Of ShapeExportDTO), rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO)
        Dim xmlfile As New PWXML
        Dim exportdbf As PWDBase
        Dim exportXSF As PWShape
        Dim iAllDBFCount As Int16
        Dim i As Int16

        For Each export As ShapeExportDTO In exportDTO

            Dim aPoly = APIFileIO.GetXMLFilenameForMap(export.FieldBoundary)
            If aPoly Is Nothing Then Continue For

            If Not xmlfile.LoadXMLFile(aPoly) Then
                Continue For
            End If

            xmlfile.ReadXMLHeaderRecord()
            xmlfile.ReadWholeJob()
            xmlfile.CalcSquareExtents()

            If xmlfile.PWXMLPointCount > 0 Then
                exportdbf = NewDBaseForBoundary()
                exportXSF = New PWShape(1000, PWXML_HEADER.e_SHAPE_POLYGON, xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY, 0, 0, 0, 0)
                iAllDBFCount = 0
                exportXSF.AddPolygonObject(xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY)
                exportXSF.AddPWShapeRecord(iAllDBFCount + 1, ShapeType.POLYGON)

                For i = 0 To xmlfile.PWXMLPointCount - 1
                    exportXSF.AddPointToPolygonObject(iAllDBFCount, xmlfile.PWXMLPoints(i).Longitude, xmlfile.PWXMLPoints(i).Latitude)
                Next

                AddFieldnameToBoundaryDBase(iAllDBFCount, xmlfile.PWXMLHeader.FieldName, exportdbf)

                Dim xsfFilename As String = export.Field.Name & "-" & "Field Boundaries" & "-" & selectedFarm.Name
                Dim myFullFName As String = String.Format("{0}{1}.shp", rootFolder, xsfFilename)
                Dim myFullDBFFName As String = String.Format("{0}{1}.dbf", rootFolder, xsfFilename)
                Dim myFullShxFName As String = String.Format("{0}{1}.shx", rootFolder, xsfFilename)

                exportXSF.WriteShapeFile(myFullFName)
                exportXSF.WriteShxFile(myFullShxFName)
                If template.OptionJohnDeereFormat Then
                    exportdbf.DBFWriteJohnDeereFile(myFullDBFFName)
                Else
                    exportdbf.DBFWriteFile(myFullDBFFName, False)
                End If

            End If
        Next

    End Sub


    'export data from pwxml and dbase to shp and dbf using pwshape library
    Private Shared Sub ExportIndividualSoilSamples(exportDTO As List(Of ShapeExportDTO), rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO)
        ' Writes one point shapefile per DTO from its SampleJob. Each point of the loaded job
        ' becomes one point shape and one table row, and the point's Text is read as the sample
        ' number.
        Dim xmlfile As New PWXML
        Dim exportdbf As PWDBase
        Dim exportXSF As PWShape
        Dim aPoint As PWXMLPointType
        Dim iAllDBFCount As Int16

        Dim exportShapeName As String
        Dim myFullFName As String
        Dim myFullDBFFName As String
        Dim myFullShxFName As String


        For Each export As ShapeExportDTO In exportDTO

            Dim aJob = APIFileIO.GetXMLFilenameForJob(export.SampleJob)
            If aJob Is Nothing Then Continue For

            If Not xmlfile.LoadXMLFile(aJob) Then
                Continue For
            End If

            xmlfile.ReadXMLHeaderRecord()
            xmlfile.ReadWholeJob()
            xmlfile.CalcSquareExtents()

            If xmlfile.PWXMLPointCount > 0 Then
                exportdbf = NewDBaseForSoilSample()
                ' Point shapes use the point-with-Z type. The file's header extents are given to
                ' the shape up front, because the file holds only this job.
                exportXSF = New PWShape(1000, PWXML_HEADER.e_SHAPE_POINTZ, xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY, 0, 0, 0, 0)
                iAllDBFCount = 0

                ' The loop counter is Int64, but record numbers are kept in an Int16 and so range
                ' from 1 to 32767.
                For aLongInt As Int64 = 0 To xmlfile.PWXMLPointCount - 1
                    aPoint = xmlfile.PWXMLPoints(aLongInt)
                    ' Each point is added together with the whole file's header extents, not a box
                    ' of its own.
                    exportXSF.AddPointObject(aPoint.Longitude, aPoint.Latitude, xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY)
                    exportXSF.AddPWShapeRecord(iAllDBFCount + 1, ShapeType.POINTZ)

                    ' Convert.ToInt32 turns the point's Text into the sample number: "17" gives 17
                    ' and Nothing gives 0. Non-numeric text raises FormatException, which stops
                    ' the whole export because nothing here catches it.
                    AddSoilSampleRecordToDBase(iAllDBFCount + 1, Convert.ToInt32(aPoint.Text), exportdbf)
                    iAllDBFCount += 1

                Next aLongInt

                ' The file name is the field, "Samples" and the farm, e.g. F1-Samples-North.
                exportShapeName = export.Field.Name & "-" & "Samples" & "-" & selectedFarm.Name
                myFullFName = String.Format("{0}{1}.shp", rootFolder, exportShapeName)
                myFullDBFFName = String.Format("{0}{1}.dbf", rootFolder, exportShapeName)
                myFullShxFName = String.Format("{0}{1}.shx", rootFolder, exportShapeName)

                exportXSF.WriteShapeFile(myFullFName)
                exportXSF.WriteShxFile(myFullShxFName)
                If template.OptionJohnDeereFormat Then
                    exportdbf.DBFWriteJohnDeereFile(myFullDBFFName)
                Else
                    exportdbf.DBFWriteFile(myFullDBFFName, False)
                End If

            End If
        Next

    End Sub
    'export data from pwxml and dbase to shp and dbf using pwshape library
    Public Shared Function ExportIndividualSoilSamplesFile(filename As String, rootFolder As String, fieldName As String) As Boolean
        ' Standalone variant that exports one sample job file from its path, with no DTO or
        ' template. It returns True only after writing the three files. It returns False, and
        ' writes nothing, when the file fails to load or has no points.
        Dim xmlfile As New PWXML
        Dim exportdbf As PWDBase
        Dim exportXSF As PWShape
        Dim aPoint As PWXMLPointType
        Dim iAllDBFCount As Int16

        Dim exportShapeName As String
        Dim myFullFName As String
        Dim myFullDBFFName As String
        Dim myFullShxFName As String


        If xmlfile.LoadXMLFile(filename) Then
            xmlfile.ReadXMLHeaderRecord()
            xmlfile.ReadWholeJob()
            xmlfile.CalcSquareExtents()

            If xmlfile.PWXMLPointCount > 0 Then
                exportdbf = NewDBaseForSoilSample()
                exportXSF = New PWShape(1000, PWXML_HEADER.e_SHAPE_POINTZ, xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY, 0, 0, 0, 0)
                iAllDBFCount = 0

                For aLongInt As Int64 = 0 To xmlfile.PWXMLPointCount - 1
                    aPoint = xmlfile.PWXMLPoints(aLongInt)
                    exportXSF.AddPointObject(aPoint.Longitude, aPoint.Latitude, xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY)
                    exportXSF.AddPWShapeRecord(iAllDBFCount + 1, ShapeType.POINTZ)

                    AddSoilSampleRecordToDBase(iAllDBFCount + 1, Convert.ToInt32(aPoint.Text), exportdbf)
                    iAllDBFCount += 1

                Next aLongInt

                ' Spaces are stripped from the field name and no farm is appended, so "North
                ' Field" gives NorthField-Samples. The table is always written with DBFWriteFile
                ' and False, because there is no template to choose a format.
                exportShapeName = fieldName.Replace(" ", "") & "-" & "Samples"
                myFullFName = String.Format("{0}{1}.shp", rootFolder, exportShapeName)
                myFullDBFFName = String.Format("{0}{1}.dbf", rootFolder, exportShapeName)
                myFullShxFName = String.Format("{0}{1}.shx", rootFolder, exportShapeName)

                exportXSF.WriteShapeFile(myFullFName)
                exportXSF.WriteShxFile(myFullShxFName)
                exportdbf.DBFWriteFile(myFullDBFFName, False)

                Return True

            End If

        End If

        Return False

    End Function

    Private Shared Sub ExportCombinedSoilSamples(exportDTO As List(Of ShapeExportDTO), rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO)
        ' Merges the sample points of every DTO's SampleJob into one point file for the farm.
        ' Record numbers and IDs continue across files: with 3 points in the first job and 2 in
        ' the second, the IDs run from 1.0 to 5.0.
        Dim xmlfile As New PWXML
        Dim exportdbf As PWDBase = NewDBaseForSoilSample()
        Dim exportXSF As New PWShape(1000, PWXML_HEADER.e_SHAPE_POINTZ, 0, 0, 0, 0, 0, 0, 0, 0)
        Dim aPoint As PWXMLPointType

        Dim gminx As Double
        Dim gminy As Double
        Dim gmaxx As Double
        Dim gmaxy As Double

        Dim firstRound As Boolean = True

        Dim iAllDBFCount As Int16 = 0

        For Each export As ShapeExportDTO In exportDTO

            Dim aJob = APIFileIO.GetXMLFilenameForJob(export.SampleJob)
            If aJob Is Nothing Then Continue For

            If Not xmlfile.LoadXMLFile(aJob) Then
                Continue For
            End If

            xmlfile.ReadXMLHeaderRecord()
            xmlfile.ReadWholeJob()
            xmlfile.CalcSquareExtents()

            If xmlfile.PWXMLPointCount > 0 Then

                For aLongInt As Int64 = 0 To xmlfile.PWXMLPointCount - 1
                    aPoint = xmlfile.PWXMLPoints(aLongInt)
                    exportXSF.AddPointObject(aPoint.Longitude, aPoint.Latitude, xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY)
                    exportXSF.AddPWShapeRecord(iAllDBFCount + 1, ShapeType.POINTZ)
                    AddSoilSampleRecordToDBase(iAllDBFCount + 1, Convert.ToInt32(aPoint.Text), exportdbf)
                    iAllDBFCount += 1

                Next aLongInt

                ' Extents grow only for files that had points, and they use the loaded file's
                ' header bounds rather than the individual points.
                If firstRound Then
                    firstRound = False
                    gminx = xmlfile.PWXMLHeader.MinX
                    gminy = xmlfile.PWXMLHeader.MinY
                    gmaxx = xmlfile.PWXMLHeader.MaxX
                    gmaxy = xmlfile.PWXMLHeader.MaxY
                Else
                    gminx = Math.Min(xmlfile.PWXMLHeader.MinX, gminx)
                    gminy = Math.Min(xmlfile.PWXMLHeader.MinY, gminy)
                    gmaxx = Math.Max(xmlfile.PWXMLHeader.MaxX, gmaxx)
                    gmaxy = Math.Max(xmlfile.PWXMLHeader.MaxY, gmaxy)
                End If

            End If
        Next export

        If exportXSF.PWShapeRecords.Count = 0 Then Exit Sub

        exportXSF.PWShapeHeader.PWShapeMinX = gminx
        exportXSF.PWShapeHeader.PWShapeMinY = gminy
        exportXSF.PWShapeHeader.PWShapeMaxX = gmaxx
        exportXSF.PWShapeHeader.PWShapeMaxY = gmaxy

        Dim exportShapeName = selectedFarm.Name & "-" & "Samples"
        Dim myFullFName As String = String.Format("{0}{1}.shp", rootFolder, exportShapeName)
        Dim myFullDBFFName = String.Format("{0}{1}.dbf", rootFolder, exportShapeName)
        Dim myFullShxFName = String.Format("{0}{1}.shx", rootFolder, exportShapeName)

        exportXSF.WriteShapeFile(myFullFName)
        exportXSF.WriteShxFile(myFullShxFName)
        If template.OptionJohnDeereFormat Then
            exportdbf.DBFWriteJohnDeereFile(myFullDBFFName)
        Else
            exportdbf.DBFWriteFile(myFullDBFFName, False)
        End If

    End Sub

    ''' <summary>
    ''' Searches the point-value column names in order and returns the index of the first one equal
    ''' to search, or -1 when none matches. With names Shallow, Deep and Altitude,
    ''' FindColumn("Deep") returns 1.
    ''' </summary>
    Private Shared Function FindColumn(search As String, mypwxml As PWXML) As Integer

        For i As Integer = 0 To mypwxml.PWXMLPointValues.ValueCount - 1
            If mypwxml.PWXMLPointValues.ValueNames(i) = search Then
                Return i
            End If
        Next
        Return -1

    End Function

    Private Shared Sub ExportIndividualSoilScans(exportDTO As List(Of ShapeExportDTO), rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO)
        ' Writes one EC point file set per DTO from its ECRawDataJob. Unlike the sample exports,
        ' points and values come from PWXMLPointValues, where each entry pairs a point with an
        ' array of values addressed by column position.
        Dim xmlfile As New PWXML
        Dim exportdbf As PWDBase
        Dim exportXSF As PWShape
        Dim iAllDBFCount As Int16

        Dim exportShapeName As String, myFullFName As String, myFullDBFFName As String, myFullShxFName As String


        ' Find Soil Scan XML files
        For Each export As ShapeExportDTO In exportDTO


            Dim aJob = APIFileIO.GetXMLFilenameForJob(export.ECRawDataJob)
            If aJob Is Nothing Then Continue For

            If Not xmlfile.LoadXMLFile(aJob) Then
                Continue For
            End If

            xmlfile.ReadXMLHeaderRecord()
            xmlfile.ReadWholeJob()
            xmlfile.CalcSquareExtents()

            ' Column positions are looked up by name once per file and then used for every point,
            ' so only the columns' names matter, not their order in the file.
            Dim iShallow = FindColumn("Shallow", xmlfile)
            Dim iDeep = FindColumn("Deep", xmlfile)
            Dim iAltitude = FindColumn("Altitude", xmlfile)

            ' The count tested is PointValuesCount, not PWXMLPointCount, because the points are
            ' read from the point-value list.
            If xmlfile.PWXMLPointValues.PointValuesCount > 0 Then
                exportdbf = NewDBaseForSoilScan()
                exportXSF = New PWShape(1000, PWXML_HEADER.e_SHAPE_POINTZ, xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY, 0, 0, 0, 0)
                iAllDBFCount = 0

                For aLongInt As Int64 = 0 To xmlfile.PWXMLPointValues.PointValuesCount - 1
                    Dim aPoint As PWXMLSimplePointType = xmlfile.PWXMLPointValues.PointValues(aLongInt).Point
                    exportXSF.AddPointObject(aPoint.Longitude, aPoint.Latitude, xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY)
                    exportXSF.AddPWShapeRecord(iAllDBFCount + 1, ShapeType.POINTZ)

                    ' Each reading is taken from the point's Values array at the looked-up
                    ' position and then written with one decimal.
                    Dim aShallowValue As Double = xmlfile.PWXMLPointValues.PointValues(aLongInt).Values(iShallow)
                    Dim aDeepValue As Double = xmlfile.PWXMLPointValues.PointValues(aLongInt).Values(iDeep)
                    Dim aAltitudeValue As Double = xmlfile.PWXMLPointValues.PointValues(aLongInt).Values(iAltitude)
                    AddSoilScanRecordToDBase(iAllDBFCount + 1, aShallowValue, aDeepValue, aAltitudeValue, exportdbf)
                    iAllDBFCount += 1

                Next aLongInt

                ' Named like F1-EC Data-North.
                exportShapeName = export.Field.Name & "-" & "EC Data" & "-" & selectedFarm.Name
                myFullFName = String.Format("{0}{1}.shp", rootFolder, exportShapeName)
                myFullDBFFName = String.Format("{0}{1}.dbf", rootFolder, exportShapeName)
                myFullShxFName = String.Format("{0}{1}.shx", rootFolder, exportShapeName)

                exportXSF.WriteShapeFile(myFullFName)
                exportXSF.WriteShxFile(myFullShxFName)
                If template.OptionJohnDeereFormat Then
                    exportdbf.DBFWriteJohnDeereFile(myFullDBFFName)
                Else
                    exportdbf.DBFWriteFile(myFullDBFFName, False)
                End If

            End If

        Next

    End Sub

    Public Shared Function ExportIndividualSoilScanFile(filename As String, rootFolder As String, fieldName As String) As Boolean
        ' Standalone EC export from a file path. It returns True after writing, and False when the
        ' file fails to load or has no point values. Spaces are removed from fieldName and no farm
        ' is appended, so "North Field" gives NorthField-EC Data.
        Dim xmlfile As New PWXML
        Dim exportdbf As PWDBase
        Dim exportXSF As PWShape
        Dim iAllDBFCount As Int16

        Dim exportShapeName As String, myFullFName As String, myFullDBFFName As String, myFullShxFName As String


        If xmlfile.LoadXMLFile(filename) Then
            xmlfile.ReadXMLHeaderRecord()
            xmlfile.ReadWholeJob()
            xmlfile.CalcSquareExtents()

            If xmlfile.PWXMLPointValues.PointValuesCount > 0 Then
                exportdbf = NewDBaseForSoilScan()
                exportXSF = New PWShape(1000, PWXML_HEADER.e_SHAPE_POINTZ, xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY, 0, 0, 0, 0)
                iAllDBFCount = 0

                ' Here the column lookup happens only after the file is known to hold point
                ' values.
                Dim iShallow = FindColumn("Shallow", xmlfile)
                Dim iDeep = FindColumn("Deep", xmlfile)
                Dim iAltitude = FindColumn("Altitude", xmlfile)

                For aLongInt As Int64 = 0 To xmlfile.PWXMLPointValues.PointValuesCount - 1
                    Dim aPoint As PWXMLSimplePointType = xmlfile.PWXMLPointValues.PointValues(aLongInt).Point
                    exportXSF.AddPointObject(aPoint.Longitude, aPoint.Latitude, xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY)
                    exportXSF.AddPWShapeRecord(iAllDBFCount + 1, ShapeType.POINTZ)

                    Dim aShallowValue As Double = xmlfile.PWXMLPointValues.PointValues(aLongInt).Values(iShallow)
                    Dim aDeepValue As Double = xmlfile.PWXMLPointValues.PointValues(aLongInt).Values(iDeep)
                    Dim aAltitudeValue As Double = xmlfile.PWXMLPointValues.PointValues(aLongInt).Values(iAltitude)
                    AddSoilScanRecordToDBase(iAllDBFCount + 1, aShallowValue, aDeepValue, aAltitudeValue, exportdbf)
                    iAllDBFCount += 1

                Next aLongInt

                exportShapeName = fieldName.Replace(" ", "") & "-" & "EC Data"
                myFullFName = String.Format("{0}{1}.shp", rootFolder, exportShapeName)
                myFullDBFFName = String.Format("{0}{1}.dbf", rootFolder, exportShapeName)
                myFullShxFName = String.Format("{0}{1}.shx", rootFolder, exportShapeName)

                exportXSF.WriteShapeFile(myFullFName)
                exportXSF.WriteShxFile(myFullShxFName)
                exportdbf.DBFWriteFile(myFullDBFFName, False)

                Return True

            End If

        End If
        Return False

    End Function

    Private Shared Sub ExportCombinedSoilScans(exportDTO As List(Of ShapeExportDTO), rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO)
        ' Merges raw EC points from every DTO's ECRawDataJob into one farm-wide point file named
        ' like North-EC Data. IDs continue across files, and extents grow only from files that had
        ' point values.
        Dim xmlfile As New PWXML
        Dim exportdbf As PWDBase = NewDBaseForSoilScan()
        Dim exportXSF As New PWShape(1000, PWXML_HEADER.e_SHAPE_POINTZ, 0, 0, 0, 0, 0, 0, 0, 0)

        Dim gminx As Double
        Dim gminy As Double
        Dim gmaxx As Double
        Dim gmaxy As Double

        Dim firstRound As Boolean = True

        Dim iAllDBFCount As Int16 = 0

        ' Find Soil Scan XML files
        For Each export As ShapeExportDTO In exportDTO

            Dim aJob = APIFileIO.GetXMLFilenameForJob(export.ECRawDataJob)
            If aJob Is Nothing Then Continue For

            If Not xmlfile.LoadXMLFile(aJob) Then
                Continue For
            End If

            xmlfile.ReadXMLHeaderRecord()
            xmlfile.ReadWholeJob()
            xmlfile.CalcSquareExtents()

            ' Columns are looked up per file, so files whose columns appear in different orders
            ' still feed the right values into SHALLOW, DEEP and ALTITUDE.
            Dim iShallow = FindColumn("Shallow", xmlfile)
            Dim iDeep = FindColumn("Deep", xmlfile)
            Dim iAltitude = FindColumn("Altitude", xmlfile)

            If xmlfile.PWXMLPointValues.PointValuesCount > 0 Then

                For aLongInt As Int64 = 0 To xmlfile.PWXMLPointValues.PointValuesCount - 1
                    Dim aPoint As PWXMLSimplePointType = xmlfile.PWXMLPointValues.PointValues(aLongInt).Point
                    exportXSF.AddPointObject(aPoint.Longitude, aPoint.Latitude, xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY)
                    exportXSF.AddPWShapeRecord(iAllDBFCount + 1, ShapeType.POINTZ)

                    Dim aShallowValue As Double = xmlfile.PWXMLPointValues.PointValues(aLongInt).Values(iShallow)
                    Dim aDeepValue As Double = xmlfile.PWXMLPointValues.PointValues(aLongInt).Values(iDeep)
                    Dim aAltitudeValue As Double = xmlfile.PWXMLPointValues.PointValues(aLongInt).Values(iAltitude)
                    AddSoilScanRecordToDBase(iAllDBFCount + 1, aShallowValue, aDeepValue, aAltitudeValue, exportdbf)
                    iAllDBFCount += 1

                Next aLongInt

                If firstRound Then
                    firstRound = False
                    gminx = xmlfile.PWXMLHeader.MinX
                    gminy = xmlfile.PWXMLHeader.MinY
                    gmaxx = xmlfile.PWXMLHeader.MaxX
                    gmaxy = xmlfile.PWXMLHeader.MaxY
                Else
                    gminx = Math.Min(xmlfile.PWXMLHeader.MinX, gminx)
                    gminy = Math.Min(xmlfile.PWXMLHeader.MinY, gminy)
                    gmaxx = Math.Max(xmlfile.PWXMLHeader.MaxX, gmaxx)
                    gmaxy = Math.Max(xmlfile.PWXMLHeader.MaxY, gmaxy)
                End If

            End If
        Next export

        If exportXSF.PWShapeRecords.Count = 0 Then Exit Sub

        exportXSF.PWShapeHeader.PWShapeMinX = gminx
        exportXSF.PWShapeHeader.PWShapeMinY = gminy
        exportXSF.PWShapeHeader.PWShapeMaxX = gmaxx
        exportXSF.PWShapeHeader.PWShapeMaxY = gmaxy

        Dim exportShapeName = selectedFarm.Name & "-" & "EC Data"
        Dim myFullFName As String = String.Format("{0}{1}.shp", rootFolder, exportShapeName)
        Dim myFullDBFFName = String.Format("{0}{1}.dbf", rootFolder, exportShapeName)
        Dim myFullShxFName = String.Format("{0}{1}.shx", rootFolder, exportShapeName)

        exportXSF.WriteShapeFile(myFullFName)
        exportXSF.WriteShxFile(myFullShxFName)
        If template.OptionJohnDeereFormat Then
            exportdbf.DBFWriteJohnDeereFile(myFullDBFFName)
        Else
            exportdbf.DBFWriteFile(myFullDBFFName, False)
        End If
    End Sub

    ''' <summary>
    ''' Computes the bounding box of poly-line X by scanning its points: the first point seeds all
    ''' four values and later points widen them. For points (2,5), (3,4) and (1,6) the result is
    ''' MinX 1, MinY 4, MaxX 3, MaxY 6. A poly-line with no points leaves all four at 0.
    ''' </summary>
    Private Shared Sub CalcMinMaxOfZonePoly(ByVal pwxmlfile As PWXML, ByVal X As Integer, ByRef MinX As Double, ByRef MinY As Double, ByRef MaxX As Double, ByRef MaxY As Double)
        Dim Y As Long
        Dim First As Boolean

        First = True
        MaxX = 0
        MaxY = 0
        MinX = 0
        MinY = 0


        'Find min/max longs and lats of the given polygon
        For Y = 0 To pwxmlfile.PWXMLPolyLine(X).NumPoints - 1
            ' Seeding from the first point rather than from the zeros keeps a box that lies
            ' entirely on one side of zero from being stretched to include 0.
            If First = True Then
                MinX = pwxmlfile.PWXMLPolyLine(X).Points(Y).Longitude
                MinY = pwxmlfile.PWXMLPolyLine(X).Points(Y).Latitude
                MaxX = pwxmlfile.PWXMLPolyLine(X).Points(Y).Longitude
                MaxY = pwxmlfile.PWXMLPolyLine(X).Points(Y).Latitude
                First = False
            Else
                MinX = Math.Min(pwxmlfile.PWXMLPolyLine(X).Points(Y).Longitude, MinX)
                MinY = Math.Min(pwxmlfile.PWXMLPolyLine(X).Points(Y).Latitude, MinY)
                MaxX = Math.Max(pwxmlfile.PWXMLPolyLine(X).Points(Y).Longitude, MaxX)
                MaxY = Math.Max(pwxmlfile.PWXMLPolyLine(X).Points(Y).Latitude, MaxY)
            End If
        Next Y
    End Sub

    ''' <summary>
    ''' Same scan as CalcMinMaxOfZonePoly, applied to contour polygon X through its PointCount; a
    ''' polygon with no points yields an all-zero box.
    ''' </summary>
    Private Shared Sub CalcMinMaxOfContourPoly(ByVal pwxmlfile As PWXML, ByVal X As Integer, ByRef MinX As Double, ByRef MinY As Double, ByRef MaxX As Double, ByRef MaxY As Double)
        Dim Y As Long
        Dim First As Boolean

        First = True
        MaxX = 0
        MaxY = 0
        MinX = 0
        MinY = 0


        'Find min/max longs and lats of the given polygon
        For Y = 0 To pwxmlfile.PWXMLContourMap.Polygons(X).PointCount - 1
            If First = True Then
                MinX = pwxmlfile.PWXMLContourMap.Polygons(X).Points(Y).Longitude
                MinY = pwxmlfile.PWXMLContourMap.Polygons(X).Points(Y).Latitude
                MaxX = pwxmlfile.PWXMLContourMap.Polygons(X).Points(Y).Longitude
                MaxY = pwxmlfile.PWXMLContourMap.Polygons(X).Points(Y).Latitude
                First = False
            Else
                MinX = Math.Min(pwxmlfile.PWXMLContourMap.Polygons(X).Points(Y).Longitude, MinX)
                MinY = Math.Min(pwxmlfile.PWXMLContourMap.Polygons(X).Points(Y).Latitude, MinY)
                MaxX = Math.Max(pwxmlfile.PWXMLContourMap.Polygons(X).Points(Y).Longitude, MaxX)
                MaxY = Math.Max(pwxmlfile.PWXMLContourMap.Polygons(X).Points(Y).Latitude, MaxY)
            End If
        Next Y
    End Sub

    'export data from pwxml and dbase to shp and dbf using pwshape library
    Private Shared Sub ExportCombinedZoneMaps(exportDTO As List(Of ShapeExportDTO), rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO)
        ' Merges the zone polygons of every DTO's Zonemap into one file named like North-Zones.
        ' Each poly-line in a file becomes one polygon with a box computed from its own points,
        ' while the file-level extents come from the headers.
        Dim xmlfile As New PWXML
        Dim exportdbf As PWDBase = NewDBaseForZoneMap()
        Dim exportXSF As New PWShape(1000, PWXML_HEADER.e_SHAPE_POLYGON, 0, 0, 0, 0, 0, 0, 0, 0)
        Dim i As Int16
        Dim j As Int16

        Dim gminx As Double
        Dim gminy As Double
        Dim gmaxx As Double
        Dim gmaxy As Double

        Dim firstRound As Boolean = True

        Dim iAllDBFCount As Int16 = 0

        For Each export As ShapeExportDTO In exportDTO

            Dim aZoneMap = APIFileIO.GetXMLFilenameForMap(export.Zonemap)
            If aZoneMap Is Nothing Then Continue For

            If Not xmlfile.LoadXMLFile(aZoneMap) Then
                Continue For
            End If

            xmlfile.ReadXMLHeaderRecord()
            xmlfile.ReadWholeJob()
            xmlfile.CalcSquareExtents()

            If xmlfile.PWXMLPolyLineCount > 0 Then
                ' Every poly-line is exported; unlike the contour exports, there is no filtering
                ' by value or size.
                For i = 0 To xmlfile.PWXMLPolyLineCount - 1

                    Dim aMinX, aMinY, aMaxX, aMaxY As Double
                    CalcMinMaxOfZonePoly(xmlfile, i, aMinX, aMinY, aMaxX, aMaxY)

                    exportXSF.AddPolygonObject(aMinX, aMinY, aMaxX, aMaxY)
                    exportXSF.AddPWShapeRecord(iAllDBFCount + 1, ShapeType.POLYGON)

                    For j = 0 To xmlfile.PWXMLPolyLine(i).NumPoints - 1
                        exportXSF.AddPointToPolygonObject(iAllDBFCount, xmlfile.PWXMLPolyLine(i).Points(j).Longitude, xmlfile.PWXMLPolyLine(i).Points(j).Latitude)
                    Next

                    ' The ID is the zero-based running count, so across two files with 3 and 2
                    ' zones the IDs run from 0.0 to 4.0.
                    AddZoneMapRecordToDBase(iAllDBFCount, exportdbf)
                    iAllDBFCount += 1

                Next

                If firstRound Then
                    firstRound = False
                    gminx = xmlfile.PWXMLHeader.MinX
                    gminy = xmlfile.PWXMLHeader.MinY
                    gmaxx = xmlfile.PWXMLHeader.MaxX
                    gmaxy = xmlfile.PWXMLHeader.MaxY
                Else
                    gminx = Math.Min(xmlfile.PWXMLHeader.MinX, gminx)
                    gminy = Math.Min(xmlfile.PWXMLHeader.MinY, gminy)
                    gmaxx = Math.Max(xmlfile.PWXMLHeader.MaxX, gmaxx)
                    gmaxy = Math.Max(xmlfile.PWXMLHeader.MaxY, gmaxy)
                End If
            End If

        Next

        If exportXSF.PWShapeRecords.Count = 0 Then Exit Sub

        exportXSF.PWShapeHeader.PWShapeMinX = gminx
        exportXSF.PWShapeHeader.PWShapeMinY = gminy
        exportXSF.PWShapeHeader.PWShapeMaxX = gmaxx
        exportXSF.PWShapeHeader.PWShapeMaxY = gmaxy

        Dim exportShapeName = selectedFarm.Name & "-" & "Zones"
        Dim myFullFName = String.Format("{0}{1}.shp", rootFolder, exportShapeName)
        Dim myFullDBFFName = String.Format("{0}{1}.dbf", rootFolder, exportShapeName)
        Dim myFullShxFName = String.Format("{0}{1}.shx", rootFolder, exportShapeName)

        exportXSF.WriteShapeFile(myFullFName)
        exportXSF.WriteShxFile(myFullShxFName)
        If template.OptionJohnDeereFormat Then
            exportdbf.DBFWriteJohnDeereFile(myFullDBFFName)
        Else
            exportdbf.DBFWriteFile(myFullDBFFName, False)
        End If

    End Sub

    'export data from pwxml and dbase to shp and dbf using pwshape library
    Private Shared Sub ExportIndividualZoneMaps(exportDTO As List(Of ShapeExportDTO), rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO)
        ' Writes one zone file set per DTO. The table and shape are created as soon as a file
        ' loads but are written only when the file has at least one poly-line, so an empty zone
        ' map produces no files.
        Dim xmlfile As New PWXML
        Dim exportdbf As PWDBase
        Dim exportXSF As PWShape
        Dim iAllDBFCount As Int16
        Dim i As Int16
        Dim j As Int16

        For Each export As ShapeExportDTO In exportDTO

            Dim aZoneMap = APIFileIO.GetXMLFilenameForMap(export.Zonemap)
            If aZoneMap Is Nothing Then Continue For

            If Not xmlfile.LoadXMLFile(aZoneMap) Then
                Continue For
            End If

            xmlfile.ReadXMLHeaderRecord()
            xmlfile.ReadWholeJob()
            xmlfile.CalcSquareExtents()

            exportdbf = NewDBaseForZoneMap()
            exportXSF = New PWShape(1000, PWXML_HEADER.e_SHAPE_POLYGON, xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY, 0, 0, 0, 0)
            iAllDBFCount = 0

            If xmlfile.PWXMLPolyLineCount > 0 Then
                For i = 0 To xmlfile.PWXMLPolyLineCount - 1

                    Dim aMinX, aMinY, aMaxX, aMaxY As Double
                    CalcMinMaxOfZonePoly(xmlfile, i, aMinX, aMinY, aMaxX, aMaxY)
                    exportXSF.AddPolygonObject(aMinX, aMinY, aMaxX, aMaxY)
                    exportXSF.AddPWShapeRecord(iAllDBFCount + 1, ShapeType.POLYGON)

                    For j = 0 To xmlfile.PWXMLPolyLine(i).NumPoints - 1
                        exportXSF.AddPointToPolygonObject(iAllDBFCount, xmlfile.PWXMLPolyLine(i).Points(j).Longitude, xmlfile.PWXMLPolyLine(i).Points(j).Latitude)
                    Next

                    AddZoneMapRecordToDBase(iAllDBFCount, exportdbf)
                    iAllDBFCount += 1

                Next

                ' Named like F1-Zones-North.
                Dim exportShapeName = export.Field.Name & "-" & "Zones" & "-" & selectedFarm.Name
                Dim myFullFName = String.Format("{0}{1}.shp", rootFolder, exportShapeName)
                Dim myFullDBFFName = String.Format("{0}{1}.dbf", rootFolder, exportShapeName)
                Dim myFullShxFName = String.Format("{0}{1}.shx", rootFolder, exportShapeName)

                exportXSF.WriteShapeFile(myFullFName)
                exportXSF.WriteShxFile(myFullShxFName)
                If template.OptionJohnDeereFormat Then
                    exportdbf.DBFWriteJohnDeereFile(myFullDBFFName)
                Else
                    exportdbf.DBFWriteFile(myFullDBFFName, False)
                End If

            End If

        Next

    End Sub

    'export data from pwxml and dbase to shp and dbf using pwshape library
    Private Shared Sub ExportIndividualContourMaps(exportDTO As List(Of ShapeExportDTO), rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO)

        ' Exports every contour map the DTO holds, one file set each, regardless of the template's
        ' MapP to MapECAltitude flags; maps that are Nothing are skipped. Each call stands alone,
        ' so the order here only sets the order of writing.
        For Each export As ShapeExportDTO In exportDTO

            If export.PMap IsNot Nothing Then ExportIndividualContourMap(export.PMap, export.Field.Name, rootFolder, template, selectedFarm)
            If export.KMap IsNot Nothing Then ExportIndividualContourMap(export.KMap, export.Field.Name, rootFolder, template, selectedFarm)
            If export.MgMap IsNot Nothing Then ExportIndividualContourMap(export.MgMap, export.Field.Name, rootFolder, template, selectedFarm)
            If export.pHMap IsNot Nothing Then ExportIndividualContourMap(export.pHMap, export.Field.Name, rootFolder, template, selectedFarm)
            If export.ECShallowMap IsNot Nothing Then ExportIndividualContourMap(export.ECShallowMap, export.Field.Name, rootFolder, template, selectedFarm)
            If export.ECShallow3Map IsNot Nothing Then ExportIndividualContourMap(export.ECShallow3Map, export.Field.Name, rootFolder, template, selectedFarm)
            If export.ECDeepMap IsNot Nothing Then ExportIndividualContourMap(export.ECDeepMap, export.Field.Name, rootFolder, template, selectedFarm)
            If export.ECAltitudeMap IsNot Nothing Then ExportIndividualContourMap(export.ECAltitudeMap, export.Field.Name, rootFolder, template, selectedFarm)

        Next

    End Sub

    ''' <summary>
    ''' Writes one farm-wide file per contour layer enabled in the template. Each string passed here
    ''' serves as the GetMap key, the name of the value column and part of the file name, so it must
    ''' match a case in GetMap.
    ''' </summary>
    Private Shared Sub ExportCombinedContourMaps(exportDTO As List(Of ShapeExportDTO), rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO)

        If template.MapP Then ExportCombinedContourMap("P", exportDTO, rootFolder, template, selectedFarm)
        If template.MapK Then ExportCombinedContourMap("K", exportDTO, rootFolder, template, selectedFarm)
        If template.MapMg Then ExportCombinedContourMap("Mg", exportDTO, rootFolder, template, selectedFarm)
        If template.MappH Then ExportCombinedContourMap("pH", exportDTO, rootFolder, template, selectedFarm)
        If template.MapECShallow Then ExportCombinedContourMap("Shallow", exportDTO, rootFolder, template, selectedFarm)
        If template.MapECShallow3 Then ExportCombinedContourMap("Shallow3", exportDTO, rootFolder, template, selectedFarm)
        If template.MapECDeep Then ExportCombinedContourMap("Deep", exportDTO, rootFolder, template, selectedFarm)
        If template.MapECAltitude Then ExportCombinedContourMap("Altitude", exportDTO, rootFolder, template, selectedFarm)

    End Sub

    ''' <summary>
    ''' Maps a layer key to the DTO property that holds that map; keys are compared as exact
    ''' strings, so "ph" does not match "pH". An unknown key, or a DTO without that map, returns
    ''' Nothing, and ExportCombinedContourMap then skips that DTO.
    ''' </summary>
    Private Shared Function GetMap(export As ShapeExportDTO, mapName As String) As MapDTO
        If mapName = "P" Then
            Return export.PMap
        ElseIf mapName = "K" Then
            Return export.KMap
        ElseIf mapName = "Mg" Then
            Return export.MgMap
        ElseIf mapName = "pH" Then
            Return export.pHMap
        ElseIf mapName = "Shallow" Then
            Return export.ECShallowMap
        ElseIf mapName = "Shallow3" Then
            Return export.ECShallow3Map
        ElseIf mapName = "Deep" Then
            Return export.ECDeepMap
        ElseIf mapName = "Altitude" Then
            Return export.ECAltitudeMap
        End If

        Return Nothing
    End Function

    Private Shared Sub ExportCombinedContourMap(contourMap As String, exportDTO As List(Of ShapeExportDTO), rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO)
        ' Merges one contour layer across all DTOs into a single polygon file. Polygons with a
        ' zero value, no points, or an area repeated by a later polygon are left out, and the
        ' value column is named after contourMap.
        Dim xmlfile As New PWXML
        Dim exportdbf As PWDBase = NewDBaseForContourMap(contourMap)
        Dim exportXSF As New PWShape(1000, PWXML_HEADER.e_SHAPE_POLYGON, 0, 0, 0, 0, 0, 0, 0, 0)
        Dim i As Int16
        Dim j As Int16

        Dim gminx As Double
        Dim gminy As Double
        Dim gmaxx As Double
        Dim gmaxy As Double

        Dim firstRound As Boolean = True

        Dim iAllDBFCount As Int16 = 0

        For Each export As ShapeExportDTO In exportDTO


            Dim map As MapDTO = GetMap(export, contourMap)
            If map IsNot Nothing Then
                Dim aContourMap = APIFileIO.GetXMLFilenameForMap(map)
                If aContourMap IsNot Nothing Then

                    ' A load failure skips to the next DTO; Continue For leaves the nested Ifs as
                    ' well.
                    If Not xmlfile.LoadXMLFile(aContourMap) Then
                        Continue For
                    End If

                    xmlfile.ReadXMLHeaderRecord()
                    xmlfile.ReadWholeJob()
                    xmlfile.CalcSquareExtents()

                    If xmlfile.PWXMLContourMap.PolygonCount > 0 Then

                        ' Builds one ShapeExcludeItem per polygon, so excludelist(i) always lines
                        ' up with polygon i. Areas are rounded to four decimals before comparison,
                        ' so 12.345678 and 12.345681 both become 12.3457 and count as equal.
                        Dim excludelist As New List(Of ShapeExcludeItem)
                        For i = 0 To xmlfile.PWXMLContourMap.PolygonCount - 1
                            Dim v = Math.Round(xmlfile.CalcAreaOfContourPolygon(i), 4)
                            ' When an earlier item with the same area is not yet excluded, that
                            ' earlier item is marked excluded, so among polygons of equal area the
                            ' later one stays. With areas 5, 2 and 5, the first polygon is
                            ' excluded and the second and third are kept.
                            Dim e = excludelist.Find(Function(item) item.Size = v AndAlso item.Exclude = False)
                            If e IsNot Nothing Then e.Exclude = True
                            excludelist.Add(New ShapeExcludeItem(v))
                        Next

                        For i = 0 To xmlfile.PWXMLContourMap.PolygonCount - 1
                            ' Only the polygon's first value is exported. Values.First raises
                            ' InvalidOperationException if a polygon has no values.
                            Dim aValue As Double = xmlfile.PWXMLContourMap.Polygons(i).Values.First
                            ' A zero value, an empty polygon or an excluded duplicate is skipped
                            ' entirely. It takes no shape record and no table row, so the
                            ' numbering stays contiguous.
                            If aValue <> 0.0 AndAlso xmlfile.PWXMLContourMap.Polygons(i).PointCount > 0 AndAlso excludelist(i).Exclude = False Then

                                Dim aMinX, aMinY, aMaxX, aMaxY As Double
                                CalcMinMaxOfContourPoly(xmlfile, i, aMinX, aMinY, aMaxX, aMaxY)

                                exportXSF.AddPolygonObject(aMinX, aMinY, aMaxX, aMaxY)
                                exportXSF.AddPWShapeRecord(iAllDBFCount + 1, ShapeType.POLYGON)

                                For j = 0 To xmlfile.PWXMLContourMap.Polygons(i).PointCount - 1
                                    exportXSF.AddPointToPolygonObject(iAllDBFCount, xmlfile.PWXMLContourMap.Polygons(i).Points(j).Longitude, xmlfile.PWXMLContourMap.Polygons(i).Points(j).Latitude)
                                Next
                                ' Contour IDs are one-based and match the shape record numbers:
                                ' 1.0, 2.0 and so on.
                                AddContourMapRecordToDBase(iAllDBFCount + 1, aValue, exportdbf)
                                iAllDBFCount += 1

                            End If
                        Next

                        ' Extents grow for every file that had polygons, even if all its polygons
                        ' were filtered out. If nothing at all survives, the early exit below
                        ' writes no files.
                        If firstRound Then
                            firstRound = False
                            gminx = xmlfile.PWXMLHeader.MinX
                            gminy = xmlfile.PWXMLHeader.MinY
                            gmaxx = xmlfile.PWXMLHeader.MaxX
                            gmaxy = xmlfile.PWXMLHeader.MaxY
                        Else
                            gminx = Math.Min(xmlfile.PWXMLHeader.MinX, gminx)
                            gminy = Math.Min(xmlfile.PWXMLHeader.MinY, gminy)
                            gmaxx = Math.Max(xmlfile.PWXMLHeader.MaxX, gmaxx)
                            gmaxy = Math.Max(xmlfile.PWXMLHeader.MaxY, gmaxy)
                        End If
                    End If

                End If

            End If

        Next

        If exportXSF.PWShapeRecords.Count = 0 Then Exit Sub

        exportXSF.PWShapeHeader.PWShapeMinX = gminx
        exportXSF.PWShapeHeader.PWShapeMinY = gminy
        exportXSF.PWShapeHeader.PWShapeMaxX = gmaxx
        exportXSF.PWShapeHeader.PWShapeMaxY = gmaxy

        ' The nutrient layers P, K, Mg and pH are named "Contour" plus the key, and the rest "EC "
        ' plus the key. For farm North this gives North-ContourP or North-EC Deep.
        Dim filetype = If(contourMap = "P" Or contourMap = "K" Or contourMap = "Mg" Or contourMap = "pH", "Contour", "EC ")

        Dim exportShapeName As String = selectedFarm.Name & "-" & filetype & contourMap
        Dim myFullFName As String = String.Format("{0}{1}.shp", rootFolder, exportShapeName)
        Dim myFullDBFFName = String.Format("{0}{1}.dbf", rootFolder, exportShapeName)
        Dim myFullShxFName = String.Format("{0}{1}.shx", rootFolder, exportShapeName)

        exportXSF.WriteShapeFile(myFullFName)
        exportXSF.WriteShxFile(myFullShxFName)
        If template.OptionJohnDeereFormat Then
            exportdbf.DBFWriteJohnDeereFile(myFullDBFFName)
        Else
            exportdbf.DBFWriteFile(myFullDBFFName, False)
        End If

    End Sub

    Private Shared Sub ExportIndividualContourMap(contourMap As MapDTO, fieldname As String, rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO)
        ' Exports one contour map to its own file set. The value column name, and so the choice of
        ' file-name prefix, comes from the map file's first value name rather than from a caller's
        ' key.
        Dim xmlfile As New PWXML
        Dim exportdbf As PWDBase
        Dim exportXSF As PWShape
        Dim i As Int16
        Dim j As Int16

        Dim aContourMap = APIFileIO.GetXMLFilenameForMap(contourMap)

        If aContourMap IsNot Nothing Then

            ' A failed load simply ends the call; the caller moves on to the DTO's next map.
            If Not xmlfile.LoadXMLFile(aContourMap) Then
                Exit Sub
            End If

            xmlfile.ReadXMLHeaderRecord()
            xmlfile.ReadWholeJob()
            xmlfile.CalcSquareExtents()
            ' ValueNames.First raises InvalidOperationException when the file lists no value
            ' names.
            Dim contourColumn = xmlfile.PWXMLContourMap.ValueNames.First
            exportdbf = NewDBaseForContourMap(contourColumn)
            exportXSF = New PWShape(1000, PWXML_HEADER.e_SHAPE_POLYGON, xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY, 0, 0, 0, 0)
            Dim iAllDBFCount As Int16 = 0

            If xmlfile.PWXMLContourMap.PolygonCount > 0 Then

                Dim excludelist As New List(Of ShapeExcludeItem)
                For i = 0 To xmlfile.PWXMLContourMap.PolygonCount - 1
                    ' Same duplicate-area filtering as the combined export, except that areas are
                    ' compared exactly, without rounding to four decimals.
                    Dim v = xmlfile.CalcAreaOfContourPolygon(i)
                    Dim e = excludelist.Find(Function(item) item.Size = v AndAlso item.Exclude = False)
                    If e IsNot Nothing Then e.Exclude = True
                    excludelist.Add(New ShapeExcludeItem(v))
                Next

                For i = 0 To xmlfile.PWXMLContourMap.PolygonCount - 1
                    Dim aValue As Double = xmlfile.PWXMLContourMap.Polygons(i).Values.First
                    If aValue <> 0.0 AndAlso xmlfile.PWXMLContourMap.Polygons(i).PointCount > 0 AndAlso excludelist(i).Exclude = False Then

                        Dim aMinX, aMinY, aMaxX, aMaxY As Double
                        CalcMinMaxOfContourPoly(xmlfile, i, aMinX, aMinY, aMaxX, aMaxY)

                        exportXSF.AddPolygonObject(aMinX, aMinY, aMaxX, aMaxY)
                        exportXSF.AddPWShapeRecord(iAllDBFCount + 1, ShapeType.POLYGON)
                        For j = 0 To xmlfile.PWXMLContourMap.Polygons(i).PointCount - 1
                            exportXSF.AddPointToPolygonObject(iAllDBFCount, xmlfile.PWXMLContourMap.Polygons(i).Points(j).Longitude, xmlfile.PWXMLContourMap.Polygons(i).Points(j).Latitude)
                        Next
                        AddContourMapRecordToDBase(iAllDBFCount + 1, aValue, exportdbf)
                        iAllDBFCount += 1

                    End If
                Next

                ' Same naming rule as the combined export, keyed on the file's value name. With
                ' column "K", field F1 and farm North, the name is F1-ContourK-North.
                Dim filetype = If(contourColumn = "P" Or contourColumn = "K" Or contourColumn = "Mg" Or contourColumn = "pH", "Contour", "EC ")

                Dim exportShapeName As String = fieldname & "-" & filetype & contourColumn & "-" & selectedFarm.Name
                Dim myFullFName As String = String.Format("{0}{1}.shp", rootFolder, exportShapeName)
                Dim myFullDBFFName = String.Format("{0}{1}.dbf", rootFolder, exportShapeName)
                Dim myFullShxFName = String.Format("{0}{1}.shx", rootFolder, exportShapeName)

                exportXSF.WriteShapeFile(myFullFName)
                exportXSF.WriteShxFile(myFullShxFName)
                If template.OptionJohnDeereFormat Then
                    exportdbf.DBFWriteJohnDeereFile(myFullDBFFName)
                Else
                    exportdbf.DBFWriteFile(myFullDBFFName, False)
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Finds the XML job file for a product, and a year where one applies, from the DTO. P, K and
    ''' Mg cover years 1 to 4 and Lime covers years 1 and 2; Seed and N1 to N5 ignore the year. A
    ''' missing product object yields Nothing, which callers treat as a signal to skip that DTO.
    ''' </summary>
    Private Shared Function ExtractFilenameFromVRT(export As ShapeExportDTO, product As String, year As Int16?) As String
        Dim filename As String

        ' Comparing a Nothing year with 1 gives Nothing, which AndAlso and If treat as False.
        ' Calls without a year therefore fall past every year branch to the product-only ones.
        If product = "P" AndAlso year = 1 Then
            filename = If(export.PProduct Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.PProduct.Year1VRTJob))
        ElseIf product = "P" AndAlso year = 2 Then
            filename = If(export.PProduct Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.PProduct.Year2VRTJob))
        ElseIf product = "P" AndAlso year = 3 Then
            filename = If(export.PProduct Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.PProduct.Year3VRTJob))
        ElseIf product = "P" AndAlso year = 4 Then
            filename = If(export.PProduct Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.PProduct.Year4VRTJob))
        ElseIf product = "K" AndAlso year = 1 Then
            filename = If(export.KProduct Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.KProduct.Year1VRTJob))
        ElseIf product = "K" AndAlso year = 2 Then
            filename = If(export.KProduct Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.KProduct.Year2VRTJob))
        ElseIf product = "K" AndAlso year = 3 Then
            filename = If(export.KProduct Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.KProduct.Year3VRTJob))
        ElseIf product = "K" AndAlso year = 4 Then
            filename = If(export.KProduct Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.KProduct.Year4VRTJob))
        ElseIf product = "Mg" AndAlso year = 1 Then
            filename = If(export.MgProduct Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.MgProduct.Year1VRTJob))
        ElseIf product = "Mg" AndAlso year = 2 Then
            filename = If(export.MgProduct Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.MgProduct.Year2VRTJob))
        ElseIf product = "Mg" AndAlso year = 3 Then
            filename = If(export.MgProduct Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.MgProduct.Year3VRTJob))
        ElseIf product = "Mg" AndAlso year = 4 Then
            filename = If(export.MgProduct Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.MgProduct.Year4VRTJob))
        ElseIf product = "Lime" AndAlso year = 1 Then
            filename = If(export.LimeProduct Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.LimeProduct.Year1VRTJob))
        ElseIf product = "Lime" AndAlso year = 2 Then
            filename = If(export.LimeProduct Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.LimeProduct.Year2VRTJob))
        ElseIf product = "Seed" Then
            filename = If(export.SeedProduct Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.SeedProduct))
        ElseIf product = "N1" Then
            filename = If(export.NProduct.N1Product Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.NProduct.N1Product))
        ElseIf product = "N2" Then
            filename = If(export.NProduct.N2Product Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.NProduct.N2Product))
        ElseIf product = "N3" Then
            filename = If(export.NProduct.N3Product Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.NProduct.N3Product))
        ElseIf product = "N4" Then
            filename = If(export.NProduct.N4Product Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.NProduct.N4Product))
        ElseIf product = "N5" Then
            filename = If(export.NProduct.N5Product Is Nothing, Nothing, APIFileIO.GetXMLFilenameForJob(export.NProduct.N5Product))
        Else
            filename = ""
        End If

        Return filename

    End Function

    ''' <summary>
    ''' Same bounding-box scan as the other CalcMinMaxOf routines, over the points of VRT polygon X
    ''' through PointsCount; a polygon with no points yields an all-zero box.
    ''' </summary>
    Private Shared Sub CalcMinMaxOfVrtPoly(ByVal pwxmlfile As PWXML, ByVal X As Integer, ByRef MinX As Double, ByRef MinY As Double, ByRef MaxX As Double, ByRef MaxY As Double)
        Dim Y As Long
        Dim First As Boolean

        First = True
        MaxX = 0
        MaxY = 0
        MinX = 0
        MinY = 0


        'Find min/max longs and lats of the given polygon
        For Y = 0 To pwxmlfile.PWXMLPolyVRTPolygons(X).PointsCount - 1
            If First = True Then
                MinX = pwxmlfile.PWXMLPolyVRTPolygons(X).Points(Y).Longitude
                MinY = pwxmlfile.PWXMLPolyVRTPolygons(X).Points(Y).Latitude
                MaxX = pwxmlfile.PWXMLPolyVRTPolygons(X).Points(Y).Longitude
                MaxY = pwxmlfile.PWXMLPolyVRTPolygons(X).Points(Y).Latitude
                First = False
            Else
                MinX = Math.Min(pwxmlfile.PWXMLPolyVRTPolygons(X).Points(Y).Longitude, MinX)
                MinY = Math.Min(pwxmlfile.PWXMLPolyVRTPolygons(X).Points(Y).Latitude, MinY)
                MaxX = Math.Max(pwxmlfile.PWXMLPolyVRTPolygons(X).Points(Y).Longitude, MaxX)
                MaxY = Math.Max(pwxmlfile.PWXMLPolyVRTPolygons(X).Points(Y).Latitude, MaxY)
            End If
        Next Y
    End Sub


    'export data from pwxml and dbase to shp and dbf using pwshape library
    Private Shared Sub ExportCombinedVRTMaps(exportDTO As List(Of ShapeExportDTO), rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO, product As String, Optional year As Int16? = Nothing)
        ' Merges one product's VRT polygons, for one year when given, across all DTOs into a
        ' single file named like North-VRTP-2 or North-VRTSeed. The table layout follows
        ' template.includeIDForVRTMaps, which is passed both to NewDBaseForVRTMap here and to each
        ' AddVRTMapRecordToDBase call, so the columns line up.
        Dim xmlfile As New PWXML
        Dim exportdbf As PWDBase = NewDBaseForVRTMap(product, template.includeIDForVRTMaps)
        Dim exportXSF As New PWShape(1000, PWXML_HEADER.e_SHAPE_POLYGON, 0, 0, 0, 0, 0, 0, 0, 0)
        Dim i As Int16
        Dim j As Int16

        Dim gminx As Double
        Dim gminy As Double
        Dim gmaxx As Double
        Dim gmaxy As Double

        Dim firstRound As Boolean = True

        Dim iAllDBFCount As Int16 = 0
        Dim filename As String = ""

        For Each export As ShapeExportDTO In exportDTO

            filename = ExtractFilenameFromVRT(export, product, year)

            ' Only a Nothing file name skips the DTO here; a file that fails to load is passed
            ' over by the If below.
            If filename Is Nothing Then Continue For

            If xmlfile.LoadXMLFile(filename) Then

                xmlfile.ReadXMLHeaderRecord()
                xmlfile.ReadWholeJob()
                xmlfile.CalcSquareExtents()

                If xmlfile.PWXMLPolyVRTPolygonsCount > 0 Then

                    ' Checks the first rate of each polygon and stops at the first non-zero one. A
                    ' file whose rates are all zero contributes nothing. Otherwise every polygon
                    ' is exported, zero-rate ones included, so rates 0, 0 and 35.5 export all
                    ' three polygons.
                    Dim areAllZero = True
                    For i = 0 To xmlfile.PWXMLPolyVRTPolygonsCount - 1
                        If xmlfile.PWXMLPolyVRTPolygons(i).Rates(0) <> 0.0 Then
                            areAllZero = False
                            Exit For
                        End If
                    Next

                    If Not areAllZero Then
                        For i = 0 To xmlfile.PWXMLPolyVRTPolygonsCount - 1

                            Dim aMinX, aMinY, aMaxX, aMaxY As Double
                            CalcMinMaxOfVrtPoly(xmlfile, i, aMinX, aMinY, aMaxX, aMaxY)

                            exportXSF.AddPolygonObject(aMinX, aMinY, aMaxX, aMaxY)
                            exportXSF.AddPWShapeRecord(iAllDBFCount + 1, ShapeType.POLYGON)
                            For j = 0 To xmlfile.PWXMLPolyVRTPolygons(i).PointsCount - 1
                                exportXSF.AddPointToPolygonObject(iAllDBFCount, xmlfile.PWXMLPolyVRTPolygons(i).Points(j).Longitude, xmlfile.PWXMLPolyVRTPolygons(i).Points(j).Latitude)
                            Next
                            ' Only Rates(0) is exported. The ID, if included, is the zero-based
                            ' running count, so IDs continue across files.
                            AddVRTMapRecordToDBase(iAllDBFCount, xmlfile.PWXMLPolyVRTPolygons(i).Rates(0), exportdbf, template.includeIDForVRTMaps)
                            iAllDBFCount += 1

                        Next

                        ' Extents grow only for files that were actually exported, that is, files
                        ' whose rates were not all zero.
                        If firstRound Then
                            firstRound = False
                            gminx = xmlfile.PWXMLHeader.MinX
                            gminy = xmlfile.PWXMLHeader.MinY
                            gmaxx = xmlfile.PWXMLHeader.MaxX
                            gmaxy = xmlfile.PWXMLHeader.MaxY
                        Else
                            gminx = Math.Min(xmlfile.PWXMLHeader.MinX, gminx)
                            gminy = Math.Min(xmlfile.PWXMLHeader.MinY, gminy)
                            gmaxx = Math.Max(xmlfile.PWXMLHeader.MaxX, gmaxx)
                            gmaxy = Math.Max(xmlfile.PWXMLHeader.MaxY, gmaxy)
                        End If
                    End If
                End If
            End If

        Next

        If exportXSF.PWShapeRecords.Count = 0 Then Exit Sub

        exportXSF.PWShapeHeader.PWShapeMinX = gminx
        exportXSF.PWShapeHeader.PWShapeMinY = gminy
        exportXSF.PWShapeHeader.PWShapeMaxX = gmaxx
        exportXSF.PWShapeHeader.PWShapeMaxY = gmaxy

        Dim exportShapeName As String = selectedFarm.Name & "-" & "VRT" & product & If(year Is Nothing, "", "-" & year.ToString)

        Dim myFullFName As String = String.Format("{0}{1}.shp", rootFolder, exportShapeName)
        Dim myFullDBFFName = String.Format("{0}{1}.dbf", rootFolder, exportShapeName)
        Dim myFullShxFName = String.Format("{0}{1}.shx", rootFolder, exportShapeName)

        exportXSF.WriteShapeFile(myFullFName)
        exportXSF.WriteShxFile(myFullShxFName)
        ' Here the format flag is passed straight into DBFWriteFile, unlike the other exports,
        ' which switch to a different writer method.
        exportdbf.DBFWriteFile(myFullDBFFName, template.OptionJohnDeereFormat)

    End Sub

    Private Shared Sub ExportIndividualVRTMaps(exportDTO As List(Of ShapeExportDTO), rootFolder As String, template As ShapeExportTemplate, selectedFarm As FarmDTO, product As String, Optional year As Int16? = Nothing)
        ' Per-field VRT export. It writes one file set per DTO whose job file loads, has polygons
        ' and has at least one non-zero first rate, named like F1-VRTP-North-2 with the year last.
        ' New table and shape objects are made for each loaded file.
        Dim xmlfile As New PWXML
        Dim exportdbf As PWDBase
        Dim exportXSF As PWShape
        Dim i As Int16
        Dim j As Int16

        Dim filename As String = ""

        For Each export As ShapeExportDTO In exportDTO

            filename = ExtractFilenameFromVRT(export, product, year)
            If filename Is Nothing Then Continue For

            If xmlfile.LoadXMLFile(filename) Then

                xmlfile.ReadXMLHeaderRecord()
                xmlfile.ReadWholeJob()
                xmlfile.CalcSquareExtents()

                exportdbf = NewDBaseForVRTMap(product, template.includeIDForVRTMaps)
                exportXSF = New PWShape(1000, PWXML_HEADER.e_SHAPE_POLYGON, xmlfile.PWXMLHeader.MinX, xmlfile.PWXMLHeader.MinY, xmlfile.PWXMLHeader.MaxX, xmlfile.PWXMLHeader.MaxY, 0, 0, 0, 0)
                Dim iAllDBFCount As Int16 = 0

                If xmlfile.PWXMLPolyVRTPolygonsCount > 0 Then

                    Dim areAllZero = True
                    For i = 0 To xmlfile.PWXMLPolyVRTPolygonsCount - 1
                        If xmlfile.PWXMLPolyVRTPolygons(i).Rates(0) <> 0.0 Then
                            areAllZero = False
                            Exit For
                        End If
                    Next


                    If Not areAllZero Then
                        For i = 0 To xmlfile.PWXMLPolyVRTPolygonsCount - 1

                            Dim aMinX, aMinY, aMaxX, aMaxY As Double
                            CalcMinMaxOfVrtPoly(xmlfile, i, aMinX, aMinY, aMaxX, aMaxY)

                            exportXSF.AddPolygonObject(aMinX, aMinY, aMaxX, aMaxY)
                            exportXSF.AddPWShapeRecord(iAllDBFCount + 1, ShapeType.POLYGON)
                            For j = 0 To xmlfile.PWXMLPolyVRTPolygons(i).PointsCount - 1
                                exportXSF.AddPointToPolygonObject(iAllDBFCount, xmlfile.PWXMLPolyVRTPolygons(i).Points(j).Longitude, xmlfile.PWXMLPolyVRTPolygons(i).Points(j).Latitude)
                            Next
                            AddVRTMapRecordToDBase(iAllDBFCount, xmlfile.PWXMLPolyVRTPolygons(i).Rates(0), exportdbf, template.includeIDForVRTMaps)
                            iAllDBFCount += 1

                        Next

                        ' The year comes after the farm name here, while the combined name puts it
                        ' right after the product; products without a year get no suffix.
                        Dim exportShapeName As String = export.Field.Name & "-" & "VRT" & product & "-" & selectedFarm.Name & If(year Is Nothing, "", "-" & year.ToString)
                        Dim myFullFName As String = String.Format("{0}{1}.shp", rootFolder, exportShapeName)
                        Dim myFullDBFFName = String.Format("{0}{1}.dbf", rootFolder, exportShapeName)
                        Dim myFullShxFName = String.Format("{0}{1}.shx", rootFolder, exportShapeName)

                        exportXSF.WriteShapeFile(myFullFName)
                        exportXSF.WriteShxFile(myFullShxFName)
                        exportdbf.DBFWriteFile(myFullDBFFName, template.OptionJohnDeereFormat)

                    End If
                End If
            End If
        Next

    End Sub
End Class
