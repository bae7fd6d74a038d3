' Converts PWXML job files into shapefile sets (.shp, .shx, .dbf) and holds shared objects for
' import. Each public ConvertPWXMLTo… method, apart from the soil sample one, replaces the three
' shared export objects. It then calls a ReadXMLFileAndPopulate… method that loads the file,
' rejects it unless the header operation type matches, and fills a DBF table and a polygon shape.
' Finally it writes the three files side by side. DBF rows and shape records are built in the same
' order, so row n holds ID n and the attributes of polygon n. Because the export objects are
' shared, two conversions must not overlap.
Imports System.IO
Imports System.Security.Cryptography
Imports geoUK.Coords
Imports System.Linq
Imports GMap.NET.Entity
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries
Imports Alriria.Utility
Imports System.Web.Services
Imports System.Math
Imports Alriria.Libraries.PWXML.Win32

Public Class ImportHelper

    ''' <summary>
    ''' Pairs one VRT polygon's rounded first rate with its colour string while AddVRTRatesToDBase
    ''' gathers rows.
    ''' </summary>
    Private Structure ColourInfo
        Dim Rate As Integer
        Dim Colour As String
    End Structure

    Public Shared UserGuid As String = ""
    Public Shared StatusMessage As String = ""
    Public Shared SelectedFilename As String = ""
    ' Shared objects for import
    Public Shared ShapeObject As PWShape
    ''' <summary>
    ''' ImportShapeHelper reads this table when counting distinct rates and computing a column's
    ''' min, max and average, so it must be set before those calls.
    ''' </summary>
    Public Shared DBaseObject As PWDBase
    Public Shared YieldPWXML As PWXML
    Public Shared YieldFilteredPWXML As PWXML
    Public Shared CsvPWXML As PWXML

    'Generic objects for export
    Private Shared XMLForExport As PWXML
    ''' <summary>
    ''' Rebuilt together with XMLForExport and DBaseForExport by the public conversion methods, then
    ''' filled by the Add… helpers and written out.
    ''' </summary>
    Private Shared ShapeForExport As PWShape
    Private Shared DBaseForExport As PWDBase


    ''' <summary>
    ''' Reads header, form, note results and whole job. Only a variable-rate operation type fills
    ''' the DBF and shape; otherwise it returns False and builds nothing. AddVRTRatesToDBase runs
    ''' first because it calls ReadVRTPolyJob before AddVRTPolygonsToShape walks the VRT polygon
    ''' list.
    ''' </summary>
    Private Shared Function ReadXMLFileAndPopulateVRTShapeObjects(ByVal FileandPath As String) As Boolean
        'need to make sure that files are only vrt files
        If (XMLForExport.LoadXMLFile(FileandPath) = True) Then
            XMLForExport.ReadXMLHeaderRecord()
            XMLForExport.ReadXMLReadForm()
            XMLForExport.ReadXMLReadNoteResults()
            XMLForExport.ReadWholeJob()
            If XMLForExport.PWXMLHeader.OptypeId = PWXMLOperationType.VARIABLERATEAPPLICATION Then
                AddVRTRatesToDBase()
                AddVRTPolygonsToShape()
                Return True
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Accepts only operation type 0. It reads the whole job without the separate header, form and
    ''' note reads, then builds a one-row DBF and a single boundary polygon.
    ''' </summary>
    Private Shared Function ReadXMLFileAndPopulateBoundaryShapeObjects(ByVal FileandPath As String) As Boolean
        'need to make sure that files are only boundary files
        If XMLForExport.LoadXMLFile(FileandPath) = True Then
            XMLForExport.ReadWholeJob()

            Debug.WriteLine("optype id: " & XMLForExport.PWXMLHeader.OptypeId)

            If (XMLForExport.PWXMLHeader.OptypeId = 0) Then
                AddIDOnlyToDBaseForBoundary()
                AddBoundaryPolygonToShape()
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Uses the same read sequence as the VRT reader but accepts only operation type 6. Each
    ''' polyline becomes a polygon with its own ID row.
    ''' </summary>
    Private Shared Function ReadXMLFileAndPopulateZoneMapObjects(ByVal FileandPath As String) As Boolean
        'need to make sure that files are only zone map files
        If XMLForExport.LoadXMLFile(FileandPath) = True Then

            XMLForExport.ReadXMLHeaderRecord()
            XMLForExport.ReadXMLReadForm()
            XMLForExport.ReadXMLReadNoteResults()
            XMLForExport.ReadWholeJob()

            Debug.WriteLine("optype id: " & XMLForExport.PWXMLHeader.OptypeId)

            If XMLForExport.PWXMLHeader.OptypeId = 6 Then
                AddIDOnlyToDBaseForZoneMap()
                AddZonePolygonsToShape()
                Return True
            End If
        End If

        Return False
    End Function


    ''' <summary>
    ''' Returns a message rather than a Boolean. It gives "success" when operation type 3 matches
    ''' and VRT rates and polygons are built, otherwise a text naming the load failure or the wrong
    ''' type.
    ''' </summary>
    Private Shared Function ReadXMLFileAndPopulateSoilSampleShapeObjects(ByVal FileandPath As String) As String
        'need to make sure that files are only VRT GRID SAMPLING files
        Dim Success As String
        Dim optypeChk As Int32 = 3

        If XMLForExport.LoadXMLFile(FileandPath) Then
            XMLForExport.ReadWholeJob()
            If XMLForExport.PWXMLHeader.OptypeId = optypeChk Then

                AddVRTRatesToDBase()
                AddVRTPolygonsToShape()
                Success = "success"
            Else
                Success = "PWXML File is of incorrect type"
            End If
        Else
            Success = "Error Loading File"

        End If
        Return Success

    End Function

    ''' <summary>
    ''' Builds one polygon from the job's point list, using the whole-job extents as its box. With
    ''' no points the shape gets no record. Always returns "Success".
    ''' </summary>
    Private Shared Function AddBoundaryPolygonToShape() As String
        ' Called before the header extents are read for the shape constructor and the polygon box.
        XMLForExport.CalcSquareExtents()

        ShapeForExport = New PWShape(1000, 5, XMLForExport.PWXMLHeader.MinX, XMLForExport.PWXMLHeader.MinY,
                XMLForExport.PWXMLHeader.MaxX, XMLForExport.PWXMLHeader.MaxY, 0.0, 0.0, 0.0, 0.0)

        If XMLForExport.PWXMLPointCount > 0 Then
            ShapeForExport.AddPolygonObject(XMLForExport.PWXMLHeader.MinX, XMLForExport.PWXMLHeader.MinY, XMLForExport.PWXMLHeader.MaxX, XMLForExport.PWXMLHeader.MaxY)
            ShapeForExport.AddPWShapeRecord(1, ShapeType.POLYGON)
            For i As Integer = 0 To CInt(XMLForExport.PWXMLPointCount) - 1
                ' Index 0 is the only polygon added above. Points are stored as X = longitude, Y =
                ' latitude.
                ShapeForExport.AddPointToPolygonObject(0, XMLForExport.PWXMLPoints(i).Longitude, XMLForExport.PWXMLPoints(i).Latitude)
            Next
        End If

        Return "Success"

    End Function

    ''' <summary>
    ''' Builds one polygon per polyline, each with its own bounding box from CalcMinMaxOfZonePoly
    ''' and record number i + 1. That number matches the DBF row whose ID is i + 1 from
    ''' AddIDOnlyToDBaseForZoneMap.
    ''' </summary>
    Private Shared Function AddZonePolygonsToShape() As String
        Dim i, j As Integer

        XMLForExport.CalcSquareExtents()

        ShapeForExport = New PWShape(1000, 5, XMLForExport.PWXMLHeader.MinX, XMLForExport.PWXMLHeader.MinY,
                XMLForExport.PWXMLHeader.MaxX, XMLForExport.PWXMLHeader.MaxY, 0.0, 0.0, 0.0, 0.0)

        Dim MinXp As Double                                 'cycle round each Zone Polygon and build a shape around the extents
        Dim MinYp As Double
        Dim MaxXp As Double
        Dim MaxYp As Double

        If XMLForExport.PWXMLPolyLineCount > 0 Then
            For i = 0 To CInt(XMLForExport.PWXMLPolyLineCount) - 1
                Call CalcMinMaxOfZonePoly(i, MinXp, MinYp, MaxXp, MaxYp)
                ShapeForExport.AddPolygonObject(MinXp, MinYp, MaxXp, MaxYp)
                ShapeForExport.AddPWShapeRecord(i + 1, ShapeType.POLYGON)
                For j = 0 To CInt(XMLForExport.PWXMLPolyLine(i).NumPoints) - 1
                    ' Polygon index i is the object just added, so points land on the right
                    ' polygon only while objects are added in loop order.
                    ShapeForExport.AddPointToPolygonObject(i, XMLForExport.PWXMLPolyLine(i).Points(j).Longitude, XMLForExport.PWXMLPolyLine(i).Points(j).Latitude)
                Next
            Next
        End If

        Return "Success"

    End Function

    ''' <summary>
    ''' Same pattern as AddZonePolygonsToShape, but over the VRT polygon list. Record i + 1 lines up
    ''' with the DBF row holding that polygon's rate.
    ''' </summary>
    Private Shared Function AddVRTPolygonsToShape() As String
        Dim i, j As Integer

        XMLForExport.CalcSquareExtents()

        ShapeForExport = New PWShape(1000, 5, XMLForExport.PWXMLHeader.MinX, XMLForExport.PWXMLHeader.MinY,
                XMLForExport.PWXMLHeader.MaxX, XMLForExport.PWXMLHeader.MaxY, 0.0, 0.0, 0.0, 0.0)

        Dim MinXp As Double                                 'cycle round each VRT Polygon and build a shape around the extents
        Dim MinYp As Double
        Dim MaxXp As Double
        Dim MaxYp As Double

        If XMLForExport.PWXMLPolyVRTPolygonsCount > 0 Then
            For i = 0 To XMLForExport.PWXMLPolyVRTPolygonsCount - 1
                Call CalcMinMaxOfVrtPoly(i, MinXp, MinYp, MaxXp, MaxYp)
                ShapeForExport.AddPolygonObject(MinXp, MinYp, MaxXp, MaxYp)
                ShapeForExport.AddPWShapeRecord(i + 1, ShapeType.POLYGON)
                For j = 0 To XMLForExport.PWXMLPolyVRTPolygons(i).PointsCount - 1
                    ShapeForExport.AddPointToPolygonObject(i, XMLForExport.PWXMLPolyVRTPolygons(i).Points(j).Longitude, XMLForExport.PWXMLPolyVRTPolygons(i).Points(j).Latitude)
                Next
            Next
        End If

        Return "Success"

    End Function

    ''' <summary>
    ''' Computes the bounding box of VRT polygon X: the first point seeds all four values and later
    ''' points widen them. Example: points (2, 5) and (4, 1) as (longitude, latitude) give MinX 2,
    ''' MaxX 4, MinY 1, MaxY 5. A polygon with no points leaves all four at 0.
    ''' </summary>
    Private Shared Sub CalcMinMaxOfVrtPoly(ByVal X As Integer, ByRef MinX As Double, ByRef MinY As Double, ByRef MaxX As Double, ByRef MaxY As Double)
        Dim i As Long
        Dim First As Boolean = True
        MaxX = 0
        MaxY = 0
        MinX = 0
        MinY = 0
        For i = 0 To XMLForExport.PWXMLPolyVRTPolygons(X).PointsCount - 1
            If First = True Then
                MinX = XMLForExport.PWXMLPolyVRTPolygons(X).Points(i).Longitude
                MaxX = XMLForExport.PWXMLPolyVRTPolygons(X).Points(i).Longitude
                MinY = XMLForExport.PWXMLPolyVRTPolygons(X).Points(i).Latitude
                MaxY = XMLForExport.PWXMLPolyVRTPolygons(X).Points(i).Latitude
                First = False
            Else
                MinX = Min(XMLForExport.PWXMLPolyVRTPolygons(X).Points(i).Longitude, MinX)
                MaxX = Max(XMLForExport.PWXMLPolyVRTPolygons(X).Points(i).Longitude, MaxX)
                MinY = Min(XMLForExport.PWXMLPolyVRTPolygons(X).Points(i).Latitude, MinY)
                MaxY = Max(XMLForExport.PWXMLPolyVRTPolygons(X).Points(i).Latitude, MaxY)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as CalcMinMaxOfVrtPoly, but over polyline X of the zone map.
    ''' </summary>
    Private Shared Sub CalcMinMaxOfZonePoly(ByVal X As Integer, ByRef MinX As Double, ByRef MinY As Double, ByRef MaxX As Double, ByRef MaxY As Double)
        Dim i As Long
        Dim First As Boolean = True
        MaxX = 0
        MaxY = 0
        MinX = 0
        MinY = 0
        For i = 0 To XMLForExport.PWXMLPolyLine(X).NumPoints - 1
            If First = True Then
                MinX = XMLForExport.PWXMLPolyLine(X).Points(i).Longitude
                MaxX = XMLForExport.PWXMLPolyLine(X).Points(i).Longitude
                MinY = XMLForExport.PWXMLPolyLine(X).Points(i).Latitude
                MaxY = XMLForExport.PWXMLPolyLine(X).Points(i).Latitude
                First = False
            Else
                MinX = Min(XMLForExport.PWXMLPolyLine(X).Points(i).Longitude, MinX)
                MaxX = Max(XMLForExport.PWXMLPolyLine(X).Points(i).Longitude, MaxX)
                MinY = Min(XMLForExport.PWXMLPolyLine(X).Points(i).Latitude, MinY)
                MaxY = Max(XMLForExport.PWXMLPolyLine(X).Points(i).Latitude, MaxY)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Boundary DBF: one numeric ID column (width 5, 1 decimal) and a single row valued "1.0",
    ''' matching the single shape record.
    ''' </summary>
    Private Shared Sub AddIDOnlyToDBaseForBoundary()
        Dim recNum As Integer

        DBaseForExport = New PWDBase(3, Now.Year, Now.Month, Now.Day)
        DBaseForExport.AddDBFField("ID", FieldType.Numeric, 5, 1)

        recNum = DBaseForExport.AddDBFRecord()
        DBaseForExport.SetRecordValueForColumnForNumber(0, recNum, "1.0", 5)
    End Sub

    ''' <summary>
    ''' Writes one row per polyline, with IDs formatted to one decimal; the third polyline gets
    ''' "3.0".
    ''' </summary>
    Private Shared Sub AddIDOnlyToDBaseForZoneMap()
        Dim recNum As Integer

        DBaseForExport = New PWDBase(3, Now.Year, Now.Month, Now.Day)
        DBaseForExport.AddDBFField("ID", FieldType.Numeric, 5, 1)
        For RecCount As Long = 0 To XMLForExport.PWXMLPolyLineCount - 1

            recNum = DBaseForExport.AddDBFRecord()
            DBaseForExport.SetRecordValueForColumnForNumber(0, recNum, (RecCount + 1).ToString("0.0"), 5)
        Next

    End Sub

    ''' <summary>
    ''' Builds the VRT attribute table: an ID plus one rate per polygon. Only the first entry of
    ''' each polygon's Rates is used. CInt rounds it to even, so 12.5 becomes 12 and 13.5 becomes
    ''' 14. The value is then written with one decimal, so 12.7 is stored as "13.0".
    ''' </summary>
    Private Shared Sub AddVRTRatesToDBase()
        Dim row As Integer
        Dim j As Long
        Dim cInfo As ColourInfo
        Dim colList As New List(Of ColourInfo)
        Dim sColumnName As String

        DBaseForExport = New PWDBase(3, Now.Year, Now.Month, Now.Day)
        DBaseForExport.AddDBFField("ID", FieldType.Numeric, 5, 1)
        ' Called before the VRT polygon list is read here and in AddVRTPolygonsToShape.
        XMLForExport.ReadVRTPolyJob()

        ' The column name comes from the operation type name: "VRT-Seed" gives "Seed". A name not
        ' starting with "VRT-", or exactly "VRT-", gives "Rate". The length check keeps Substring
        ' from running on names shorter than four characters.
        If XMLForExport.PWXMLHeader.OpTypeName.Length > 4 AndAlso XMLForExport.PWXMLHeader.OpTypeName.Substring(0, 4) = "VRT-" Then
            sColumnName = XMLForExport.PWXMLHeader.OpTypeName.Substring(4).Trim
        Else
            sColumnName = "Rate"
        End If

        DBaseForExport.AddDBFField(sColumnName, FieldType.Numeric, 8, 1)
        For j = 0 To XMLForExport.PWXMLPolyVRTPolygonsCount - 1
            cInfo = New ColourInfo
            cInfo.Rate = CInt(XMLForExport.PWXMLPolyVRTPolygons(j).Rates(0))
            cInfo.Colour = XMLForExport.PWXMLPolyVRTPolygons(CInt(j)).Colour
            colList.Add(cInfo)
        Next

        ' Rows are written in polygon order, so row j + 1 matches shape record j + 1. Column 0 is
        ' the ID and column 1 the rate.
        For j = 0 To colList.Count - 1
            row = DBaseForExport.AddDBFRecord()
            DBaseForExport.SetRecordValueForColumnForNumber(0, row, (j + 1).ToString("0.0"), 5)
            DBaseForExport.SetRecordValueForColumnForNumber(1, row, colList(CInt(j)).Rate.ToString("0.0"), 8)
        Next j


    End Sub

    ''' <summary>
    ''' Does not read the PWXML here. It takes the name of the field selected in the customer API
    ''' state, passes it with the source and folder to
    ''' ShapeExportHelper.ExportIndividualSoilSamplesFile, and returns that result.
    ''' </summary>
    Public Shared Function ConvertPWXMLToSoilSampleShape(ByVal PWXMLSourceFileName As String, ByVal OutputFolder As String) As Boolean
        Dim state As CustomerAPIState = CustomerStoreAPI.GetState()
        Dim thisField As FieldDTO = state.selectedField
        Return ShapeExportHelper.ExportIndividualSoilSamplesFile(PWXMLSourceFileName, OutputFolder, thisField.Name)
    End Function

    ''' <summary>
    ''' Resets the shared export objects, builds them from a VRT file and writes .shp, .shx and .dbf
    ''' named after the source file. Returns False without writing when the file fails to load or is
    ''' not a variable-rate job. Write errors are not caught here.
    ''' </summary>
    Public Shared Function ConvertPWXMLToVRTShape(ByVal PWXMLSourceFileName As String, ByVal OutputFolder As String) As Boolean
        XMLForExport = New PWXML()
        ShapeForExport = New PWShape()
        DBaseForExport = New PWDBase()

        If (ReadXMLFileAndPopulateVRTShapeObjects(PWXMLSourceFileName) = False) Then
            Return False
        End If

        Dim FileNameWithoutExtn As String

        FileNameWithoutExtn = Path.GetFileNameWithoutExtension(PWXMLSourceFileName)

        ' Paths are plain concatenation, so OutputFolder must end with a directory separator.
        ' Folder "out\" and source "jobs\field1.xml" give "out\field1.shp"; without the separator
        ' the result is "outfield1.shp".
        Dim outputPathForShp As String = $"{OutputFolder}{FileNameWithoutExtn}.shp"
        Dim outputPathForDbf As String = $"{OutputFolder}{FileNameWithoutExtn}.dbf"
        Dim outputPathForShx As String = $"{OutputFolder}{FileNameWithoutExtn}.shx"
        ShapeForExport.WriteShapeFile(outputPathForShp)


        ShapeForExport.WriteShxFile(outputPathForShx)


        DBaseForExport.DBFWriteFile(outputPathForDbf, False)

        Return True

    End Function

    ''' <summary>
    ''' Boundary counterpart of ConvertPWXMLToVRTShape; returns False for any operation type other
    ''' than 0.
    ''' </summary>
    Public Shared Function ConvertPWXMLToBoundaryShape(ByVal PWXMLSourceFileName As String, ByVal OutputFolder As String) As Boolean
        XMLForExport = New PWXML()
        ShapeForExport = New PWShape()
        DBaseForExport = New PWDBase()

        If (ReadXMLFileAndPopulateBoundaryShapeObjects(PWXMLSourceFileName) = False) Then
            Return False
        End If
        Dim FileNameWithoutExtn As String
        FileNameWithoutExtn = Path.GetFileNameWithoutExtension(PWXMLSourceFileName)

        Dim outputPathForShp As String = $"{OutputFolder}{FileNameWithoutExtn}.shp"
        Dim outputPathForDbf As String = $"{OutputFolder}{FileNameWithoutExtn}.dbf"
        Dim outputPathForShx As String = $"{OutputFolder}{FileNameWithoutExtn}.shx"


        ShapeForExport.WriteShapeFile(outputPathForShp)
        ShapeForExport.WriteShxFile(outputPathForShx)
        DBaseForExport.DBFWriteFile(outputPathForDbf, False)

        Return True

    End Function

    ''' <summary>
    ''' Zone map counterpart; returns False for any operation type other than 6, and writes one
    ''' shape record and DBF row per polyline.
    ''' </summary>
    Public Shared Function ConvertPWXMLToZoneMapShape(ByVal PWXMLSourceFileName As String, ByVal OutputFolder As String) As Boolean
        XMLForExport = New PWXML()
        ShapeForExport = New PWShape()
        DBaseForExport = New PWDBase()

        If (ReadXMLFileAndPopulateZoneMapObjects(PWXMLSourceFileName) = False) Then
            Return False
        End If
        Dim FileNameWithoutExtn As String
        FileNameWithoutExtn = Path.GetFileNameWithoutExtension(PWXMLSourceFileName)

        Dim outputPathForShp As String = $"{OutputFolder}{FileNameWithoutExtn}.shp"
        Dim outputPathForDbf As String = $"{OutputFolder}{FileNameWithoutExtn}.dbf"
        Dim outputPathForShx As String = $"{OutputFolder}{FileNameWithoutExtn}.shx"


        ShapeForExport.WriteShapeFile(outputPathForShp)
        ShapeForExport.WriteShxFile(outputPathForShx)
        DBaseForExport.DBFWriteFile(outputPathForDbf, False)

        Return True

    End Function
    ''' <summary>
    ''' Same as ConvertPWXMLToVRTShape, except the DBF is written with True as the second
    ''' DBFWriteFile argument.
    ''' </summary>
    Public Shared Function ConvertPWXMLToVRTJDShape(ByVal PWXMLSourceFileName As String, ByVal OutputFolder As String) As Boolean
        'converts pwxml object to shapefile in JohnDeere format

        XMLForExport = New PWXML()
        ShapeForExport = New PWShape()
        DBaseForExport = New PWDBase()

        If (ReadXMLFileAndPopulateVRTShapeObjects(PWXMLSourceFileName) = False) Then
            Return False
        End If

        Dim FileNameWithoutExtn As String
        FileNameWithoutExtn = Path.GetFileNameWithoutExtension(PWXMLSourceFileName)
        Dim outputPathForShp As String = $"{OutputFolder}{FileNameWithoutExtn}.shp"
        Dim outputPathForDbf As String = $"{OutputFolder}{FileNameWithoutExtn}.dbf"
        Dim outputPathForShx As String = $"{OutputFolder}{FileNameWithoutExtn}.shx"


        ShapeForExport.WriteShapeFile(outputPathForShp)


        ShapeForExport.WriteShxFile(outputPathForShx)


        DBaseForExport.DBFWriteFile(outputPathForDbf, True)

        Return True
    End Function
    ''' <summary>
    ''' Same as ConvertPWXMLToBoundaryShape, except the table is written by a different PWDBase
    ''' writer method.
    ''' </summary>
    Public Shared Function ConvertPWXMLToBoundaryJDShape(ByVal PWXMLSourceFileName As String, ByVal OutputFolder As String) As Boolean
        'John Deere format output
        XMLForExport = New PWXML()
        ShapeForExport = New PWShape()
        DBaseForExport = New PWDBase()

        If (ReadXMLFileAndPopulateBoundaryShapeObjects(PWXMLSourceFileName) = False) Then
            Return False
        End If
        Dim FileNameWithoutExtn As String
        FileNameWithoutExtn = Path.GetFileNameWithoutExtension(PWXMLSourceFileName)

        Dim outputPathForShp As String = $"{OutputFolder}{FileNameWithoutExtn}.shp"
        Dim outputPathForDbf As String = $"{OutputFolder}{FileNameWithoutExtn}.dbf"
        Dim outputPathForShx As String = $"{OutputFolder}{FileNameWithoutExtn}.shx"


        ShapeForExport.WriteShapeFile(outputPathForShp)
        ShapeForExport.WriteShxFile(outputPathForShx)


        DBaseForExport.DBFWriteJohnDeereFile(outputPathForDbf)

        Return True

    End Function

End Class
