' Reads shapefiles, with their DBF attribute tables where needed, and turns the geometry into
' boundaries, zone maps, sample jobs, variable-rate maps or point-value uploads for the customer,
' farm and field selected in the customer store. Each public routine reads the file, takes the
' selection from the store, converts the points and hands them to a builder or upload helper.
' Original-field boundary imports have CoreSecurity approve the area before anything is deleted or
' created. The variable-rate and point-value imports first write an XML file under
' FileHelper.TempFolder, and several routines hold a please-wait indicator and wait cursor until
' the upload returns.
Imports Alriria
Imports Alriria.BlackBoxAPI
Imports Alriria.Libraries.PWXML.Win32
Imports Apitron.PDF.Controls

Public Class ShapeImportHelper

    ''' <summary>
    ''' Replaces the selected field's boundary or field marker with the shapefile's geometry. Only
    ''' polygon 0 is read, so any further polygons in the file are ignored, and an empty shapefile
    ''' fails on the index.
    ''' </summary>
    Public Shared Sub ImportBoundary(shapefilename As String, mapType As Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum)
        Dim shapeFile As New PWShape
        Dim dbfFile As New PWDBase

        shapeFile.ReadShapeFile(shapefilename)

        Dim selectedCustomer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim selectedFarm As Alriria.BlackBoxAPI.Client.Model.FarmDTO = CustomerStoreAPI.GetState().selectedFarm
        Dim selectedField As Alriria.BlackBoxAPI.Client.Model.FieldDTO = CustomerStoreAPI.GetState().selectedField


        Dim points As List(Of GMap.NET.PointLatLng) = New List(Of GMap.NET.PointLatLng)

        For Each point As PWShapePointType In shapeFile.PWShapePolygons(0).PWShapePoints
            ' Shapefile points are X/Y, but PointLatLng takes latitude first, so Y goes in as
            ' latitude and X as longitude.
            points.Add(New GMap.NET.PointLatLng(point.PWShapeY, point.PWShapeX))
        Next

        ' The area is computed for every map type but only the original-field branch compares it
        ' against the subscription.
        Dim fieldSize As Double = MapHelper.CalcSizeOfPolygon(points)


        If (mapType = Client.Model.MapDTO.MapTypeEnum.OriginalField) Then
            ' All working boundaries for the field are fetched, and the first one's Area is the
            ' current size handed to the subscription check below.
            Dim existingMaps As List(Of Alriria.BlackBoxAPI.Client.Model.MapDTO) = MapHandler.GetAllWorkingBoundariesForField(selectedCustomer, selectedField)

            ' The subscription check runs before anything is deleted, so a refused import
            ' leaves the current boundary in place. With no existing boundary the current
            ' area counts as 0.
            If Not CoreSecurity.checkFieldsInSubscription(If(existingMaps.FirstOrDefault?.Area, 0), fieldSize) Then
                Exit Sub
            End If

            ' Only the first existing boundary is deleted; if the field has several, the others
            ' stay alongside the new upload.
            If existingMaps.Count > 0 Then
                MapHandler.DeleteMap(selectedCustomer, existingMaps(0))
            End If

        End If

        ' Field markers skip the subscription check; the existing marker is looked up by the
        ' enum's name as a string filter, and only the first match is deleted before the new one
        ' is uploaded.
        If (mapType = Client.Model.MapDTO.MapTypeEnum.FieldMarker) Then
            Dim existingMaps As List(Of Alriria.BlackBoxAPI.Client.Model.MapDTO) = MapHandler.GetAllMapFilesForField(selectedCustomer, selectedField, New List(Of String) From {Alriria.BlackBoxAPI.Client.Client.EnumUtils.getEnumName(Client.Model.MapDTO.MapTypeEnum.FieldMarker)})
            If existingMaps.Count > 0 Then
                MapHandler.DeleteMap(selectedCustomer, existingMaps(0))
            End If

        End If
        ' Every map type reaches this upload; types other than the two handled above upload
        ' without deleting anything first.
        MapBuilder.UploadBoundary(selectedCustomer, selectedFarm, selectedField, points, mapType)


    End Sub

    ''' <summary>
    ''' Returns the pair (summed calculated-area size of existing farm fields whose names match a
    ''' polygon, summed calculated size of every polygon in the file). Example: polygons named A
    ''' (12) and B (5), farm has only A with calculated size 10, result (10, 17). Names are built
    ''' exactly as in ImportMultiFieldBoundary so both passes match the same fields.
    ''' </summary>
    Private Shared Function getFieldSizesForBoundaries(shapeFile As PWShape, dbfFile As PWDBase, selectedColumn As Short, farm As Client.Model.FarmDTO, multiFieldAutonumber As Boolean) As (Double, Double)

        Dim fieldSizeSubscription As Double
        Dim fieldSizeNotSubscription As Double
        Dim fields As New List(Of Client.Model.FieldDTO)
        Dim sizeInCalcHectares As New List(Of Double)

        For i As Integer = 0 To shapeFile.PWShapePolygons.Count - 1
            Dim PWXML As New PWXML

            Dim fieldname As String
            ' With autonumbering the names are "1", "2", ... from the polygon index, ignoring the
            ' DBF.
            If multiFieldAutonumber Then   'if autonumber, use the index to generate fieldname
                fieldname = (i + 1).ToString
            Else
                ' DBF record i is taken to describe polygon i; null padding is removed and the
                ' text trimmed, XML-validated and cleaned so it compares like the names stored on
                ' the farm.
                fieldname = FileHelper.CleanString(PWXML.ValidateXMLString(dbfFile.DBFRecords(i).DBFRecordField(selectedColumn).Replace(vbNullChar, "").Trim()))
            End If

            ' The loop does not stop at the first hit, so two farm fields with the same name, or
            ' two polygons with the same name, each add that field again and its size is summed
            ' more than once.
            For Each foundField As Alriria.BlackBoxAPI.Client.Model.FieldDTO In farm.Fields
                If foundField.Name = fieldname Then
                    fields.Add(foundField)
                End If
            Next


            Dim points As List(Of GMap.NET.PointLatLng) = New List(Of GMap.NET.PointLatLng)

            For Each point As PWShapePointType In shapeFile.PWShapePolygons(i).PWShapePoints
                points.Add(New GMap.NET.PointLatLng(point.PWShapeY, point.PWShapeX))
            Next

            Dim size As Double = MapHelper.CalcSizeOfPolygon(points)
            sizeInCalcHectares.Add(size)
        Next

        ' Existing fields count with their stored calculated-area size, not the size of the
        ' incoming polygon.
        fieldSizeSubscription = fields.Select(Function(foundField) FieldHandler.GetFieldSize(foundField, Client.Model.FieldSizeDTO.SizeTypeEnum.CalculatedArea).Size).Sum
        fieldSizeNotSubscription = sizeInCalcHectares.Sum

        ' Item1 is the area already held and Item2 the incoming total, the same order
        ' ImportBoundary uses when it passes the existing area and then the new size.
        Return (fieldSizeSubscription, fieldSizeNotSubscription)
    End Function


    ''' <summary>
    ''' Imports one boundary per polygon, matching each polygon to a farm field by name and creating
    ''' the field when none matches, then reselects the farm node so the tree shows the result.
    ''' </summary>
    Public Shared Sub ImportMultiFieldBoundary(shapefilename As String, selectedColumn As Short, mapType As Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum, errorPanel As Panel, multiFieldAutonumber As Boolean)
        Dim shapeFile As New PWShape
        Dim dbfFile As New PWDBase


        shapeFile.ReadShapeFile(shapefilename)
        ' The DBF path is taken from the shapefile path by changing its extension.
        dbfFile.DBFReadFile(IO.Path.ChangeExtension(shapefilename, "dbf"))

        Dim selectedCustomer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim selectedFarm As Alriria.BlackBoxAPI.Client.Model.FarmDTO = CustomerStoreAPI.GetState().selectedFarm


        ' The subscription check runs before the please-wait indicator and before any field is
        ' created, so a refusal leaves both the UI and the farm unchanged.
        If (mapType.Equals(Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.OriginalField)) Then
            Dim fieldSizes = getFieldSizesForBoundaries(shapeFile, dbfFile, selectedColumn, selectedFarm, multiFieldAutonumber)

            If Not CoreSecurity.checkFieldsInSubscription(fieldSizes.Item1, fieldSizes.Item2) Then
                Exit Sub
            End If

        End If


        UtilHelper.ShowPleaseWait("Importing files")
        frmMain.MainLayout1.mainView.Cursor = Cursors.WaitCursor

        For i As Integer = 0 To shapeFile.PWShapePolygons.Count - 1
            Dim PWXML As New PWXML

            Dim fieldname As String
            If multiFieldAutonumber Then    'if autonumber, use the index to generate fieldname
                fieldname = (i + 1).ToString
            Else
                fieldname = FileHelper.CleanString(PWXML.ValidateXMLString(dbfFile.DBFRecords(i).DBFRecordField(selectedColumn).Replace(vbNullChar, "").Trim()))
            End If

            ' With several same-named fields the last one in selectedFarm.Fields wins, because the
            ' loop keeps overwriting foundField.
            Dim foundField As Alriria.BlackBoxAPI.Client.Model.FieldDTO = Nothing
            For Each someField As Alriria.BlackBoxAPI.Client.Model.FieldDTO In selectedFarm.Fields
                If someField.Name = fieldname Then
                    foundField = someField
                End If
            Next
            Dim points As List(Of GMap.NET.PointLatLng) = New List(Of GMap.NET.PointLatLng)

            For Each point As PWShapePointType In shapeFile.PWShapePolygons(i).PWShapePoints
                points.Add(New GMap.NET.PointLatLng(point.PWShapeY, point.PWShapeX))
            Next

            Dim size As Double = MapHelper.CalcSizeOfPolygon(points)
            ' A new field is given the polygon's calculated size as its initial size.
            If foundField Is Nothing Then
                'create field with name and size 
                Dim apiFieldResponse As APIResponsePayload(Of Alriria.BlackBoxAPI.Client.Model.FieldDTO) = FieldHandler.AddField(fieldname, size, "", errorPanel)
                ' A failed create aborts the rest of the import after restoring the UI; fields
                ' created and boundaries uploaded for earlier polygons remain, and the farm node
                ' is not reselected.
                If Not apiFieldResponse.isSuccessful Then
                    UtilHelper.HidePleaseWait()
                    frmMain.MainLayout1.mainView.Cursor = Cursors.Default
                    Exit Sub
                End If
                foundField = apiFieldResponse.getData
                'add fieldnode under farmnode
                frmMain.MainLayout1.mainView.CustomerView.addFieldNodeToFarm(selectedCustomer, selectedFarm, foundField, CoreSecurity.GroupSettingsContext)

            End If

            ' After creation foundField holds the returned data, so this guards the case where
            ' getData gives Nothing.
            If foundField IsNot Nothing Then
                MapBuilder.UploadBoundary(selectedCustomer, selectedFarm, foundField, points, mapType)
            End If

        Next

        UtilHelper.HidePleaseWait()
        frmMain.MainLayout1.mainView.Cursor = Cursors.Default

        ' Reselecting the farm node is what brings the newly added fields and boundaries into
        ' view.
        frmMain.MainLayout1.mainView.CustomerView.selectFarmNode(selectedCustomer, selectedFarm)

    End Sub

    Public Shared Sub ImportZoneMap(shapefilename As String)
        'need to import every polygon as a zone
        Dim shapeFile As New PWShape
        ' Every polygon becomes one zone; the geometry is converted with GPSHelper.ConvertGPSToMap
        ' into map coordinates rather than lat/lng pairs.
        Dim dbfFile As New PWDBase

        UtilHelper.ShowPleaseWait("Importing files")
        frmMain.MainLayout1.mainView.Cursor = Cursors.WaitCursor

        shapeFile.ReadShapeFile(shapefilename)

        Dim selectedCustomer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim selectedFarm As Alriria.BlackBoxAPI.Client.Model.FarmDTO = CustomerStoreAPI.GetState().selectedFarm
        Dim selectedField As Alriria.BlackBoxAPI.Client.Model.FieldDTO = CustomerStoreAPI.GetState().selectedField

        Dim zoneShapes As List(Of ZonePolygon) = New List(Of ZonePolygon)

        For Each Poly As PWShapePolygonType In shapeFile.PWShapePolygons
            Dim noOfPts As Integer

            ' For multi-part polygons only points before the second part are taken: with parts
            ' starting at 0 and 50, noOfPts is 49 and points 0 to 48 are used. A single-part
            ' polygon keeps all of its points.
            If Poly.PWShapeNumParts = 1 Then
                noOfPts = Poly.PWShapePoints.Count
            Else
                noOfPts = Poly.PWShapeParts(1) - 1
            End If

            Dim zShape As ZonePolygon = New ZonePolygon
            For cntr = 0 To noOfPts - 1
                Dim X As Double
                Dim Y As Double
                ' ConvertGPSToMap fills X and Y through its by-reference arguments, which are then
                ' added to the zone.
                GPSHelper.ConvertGPSToMap(Poly.PWShapePoints(cntr).PWShapeX, Poly.PWShapePoints(cntr).PWShapeY, X, Y)
                zShape.AddPoint(X, Y)
            Next cntr
            zoneShapes.Add(zShape)

        Next

        ' UploadZoneMap returns Nothing when the upload does not succeed, which is what the check
        ' below relies on.
        Dim newmap As Alriria.BlackBoxAPI.Client.Model.MapDTO = MapBuilder.UploadZoneMap(selectedCustomer, selectedFarm, selectedField, zoneShapes, Nothing)
        UtilHelper.HidePleaseWait()
        frmMain.MainLayout1.mainView.Cursor = Cursors.Default
        ' The indicator and cursor are restored before the message box so the user is not left
        ' with a wait cursor behind it.
        If newmap Is Nothing Then
            MsgBox("Something went wrong with the import", vbOKOnly, "Problem importing file")
        Else
            'set flag to show just uploaded map
            frmMain.MainLayout1.mainView.SelectedMapAfterImport = newmap
        End If

    End Sub
    ''' <summary>
    ''' Turns each point of a point shapefile into a numbered sample and uploads them as a
    ''' grid-based sample job. Filtering by the boundary happens only when a boundary is given and
    ''' excludePointsOutsideBoundary is set; with the flag set but no boundary, every point is kept.
    ''' </summary>
    Public Shared Sub ImportSampleJob(shapefilename As String, excludePointsOutsideBoundary As Boolean, boundary As GMap.NET.WindowsForms.GMapPolygon)
        Dim shapeFile As New PWShape
        Dim dbfFile As New PWDBase

        UtilHelper.ShowPleaseWait("Importing files")
        frmMain.MainLayout1.mainView.Cursor = Cursors.WaitCursor

        shapeFile.ReadShapeFile(shapefilename)

        Dim selectedCustomer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim selectedFarm As Alriria.BlackBoxAPI.Client.Model.FarmDTO = CustomerStoreAPI.GetState().selectedFarm
        Dim selectedField As Alriria.BlackBoxAPI.Client.Model.FieldDTO = CustomerStoreAPI.GetState().selectedField

        Dim samplePoints As List(Of SamplePointLatLng) = New List(Of SamplePointLatLng)

        ' Sample numbers advance only for kept points, so they stay consecutive: five points with
        ' the second outside the boundary give samples 1 to 4.
        Dim sampleNumber As Integer = 1
        For Each point In shapeFile.PWShapePoints

            If boundary IsNot Nothing AndAlso excludePointsOutsideBoundary Then
                ' IsInside takes a PointLatLng, so Y is passed as latitude, while
                ' SamplePointLatLng below takes X first.
                If boundary.IsInside(New GMap.NET.PointLatLng(point.PWShapeY, point.PWShapeX)) Then
                    'add point
                    samplePoints.Add(New SamplePointLatLng(point.PWShapeX, point.PWShapeY, sampleNumber.ToString))
                    sampleNumber += 1
                End If
            Else
                'add point
                samplePoints.Add(New SamplePointLatLng(point.PWShapeX, point.PWShapeY, sampleNumber.ToString))
                ' The job is uploaded with the label "Grid Based"; a Nothing result from
                ' JobBuilder.UploadSampleJob is reported as a failed import.
                sampleNumber += 1
            End If


        Next

        'create a sample job and upload it
        Dim newJob As Alriria.BlackBoxAPI.Client.Model.JobDTO = JobBuilder.UploadSampleJob(selectedCustomer, selectedFarm, selectedField, samplePoints, "Grid Based", Nothing, Nothing)

        UtilHelper.HidePleaseWait()
        frmMain.MainLayout1.mainView.Cursor = Cursors.Default

        If newJob Is Nothing Then
            MsgBox("Something went wrong with the import", vbOKOnly, "Problem importing file")
        Else
            'set flag to show just uploaded job
            frmMain.MainLayout1.mainView.SelectedJobAfterImport = newJob
        End If
    End Sub

    ''' <summary>
    ''' Builds a variable-rate XML job from polygons, taking each polygon's rate from the chosen DBF
    ''' column, colouring it, sorting by size, then writing a legend and snapshot next to the XML
    ''' and uploading the four files under layerName.
    ''' </summary>
    Public Shared Sub ImportVRTFile(shapefilename As String, selectedColumn As Short, layerName As String)
        Dim xmlfilename As String = ""
        Dim newfilepath As String = ""

        Dim shapeFile As New PWShape
        Dim dbfFile As New PWDBase

        UtilHelper.ShowPleaseWait("Importing files")
        frmMain.MainLayout1.mainView.Cursor = Cursors.WaitCursor

        shapeFile.ReadShapeFile(shapefilename)
        dbfFile.DBFReadFile(IO.Path.ChangeExtension(shapefilename, "dbf"))

        ' The DBF column header, stripped of null padding, becomes the rate column name in the
        ' XML.
        Dim selectedColFieldName As String = dbfFile.DBFFields(selectedColumn).FieldName.Replace(vbNullChar, "")

        Dim selectedCustomer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
        Dim selectedFarm As Alriria.BlackBoxAPI.Client.Model.FarmDTO = CustomerStoreAPI.GetState().selectedFarm
        Dim selectedField As Alriria.BlackBoxAPI.Client.Model.FieldDTO = CustomerStoreAPI.GetState().selectedField

        'create a VRT xml file
        Dim PWXML As New PWXML

        ' The header takes the ids and names of the selected entities; the part field, operator,
        ' implement and vehicle slots get -1 or empty values, with operator name "Import".
        PWXML.PWXMLHeader.CustomerId = selectedCustomer.Id.ToString
        PWXML.PWXMLHeader.CustomerName = selectedCustomer.Name
        PWXML.PWXMLHeader.FarmId = selectedFarm.Id.ToString
        PWXML.PWXMLHeader.FarmName = selectedFarm.Name
        PWXML.PWXMLHeader.FieldId = selectedField.Id.ToString
        PWXML.PWXMLHeader.FieldName = selectedField.Name
        PWXML.PWXMLHeader.PartFieldId = -1
        PWXML.PWXMLHeader.PartFieldName = ""
        PWXML.PWXMLHeader.OperatorId = -1
        PWXML.PWXMLHeader.OperatorName = "Import"
        PWXML.PWXMLHeader.ImplementId = -1
        PWXML.PWXMLHeader.ImplementName = ""
        PWXML.PWXMLHeader.VehicleId = -1
        PWXML.PWXMLHeader.VehicleName = ""
        PWXML.PWXMLHeader.Units = 1
        PWXML.PWXMLHeader.Country = 0
        PWXML.PWXMLHeader.StartOfJob = PWXML.ConvertDateToISODateandTime(Now)
        PWXML.PWXMLHeader.EndOfJob = PWXML.ConvertDateToISODateandTime(Now)
        PWXML.PWXMLHeader.JobSizeHa = 0
        PWXML.PWXMLHeader.OptypeId = PWXMLOperationType.VARIABLERATEAPPLICATION
        PWXML.PWXMLHeader.OpTypeName = layerName

        'load the polygon data
        PWXML.PWXMLPolyVRTRateColumnNames(0) = selectedColFieldName
        ' Colour list and rate classes must be built from the selected column before the loop,
        ' because GetColorForRate and BuildVRTLegend both read the shared Rates and Colors of
        ' ImportShapeHelper.
        ImportShapeHelper.BuildColorList()
        ImportShapeHelper.CalcNumberOfColors(selectedColumn, dbfFile)

        Dim selectedColNum As Short = 0
        Dim rateValue As Double = 0
        Dim newColor As String = ""
        'load the shape data

        For cntr = 0 To shapeFile.PWShapePolygons.Count - 1
            ' The index returned for the new XML polygon is used both for the XML polygon and to
            ' pick the DBF record, so polygons and records are paired by that index.
            selectedColNum = PWXML.AddShapeVRTPolygon
            ' Invariant culture makes "12.5" parse as 12.5 whatever the machine's locale; a blank
            ' or non-numeric value throws and ends the import with the indicator still shown.
            rateValue = Convert.ToDouble(dbfFile.DBFRecords(selectedColNum).DBFRecordField(selectedColumn).Replace(vbNullChar, "").Trim(), System.Globalization.CultureInfo.InvariantCulture)
            ' Only the first rate slot is filled; the remaining slots are passed as -1.
            PWXML.AddRateToShapeVRTPolygon(selectedColNum, rateValue, -1, -1, -1, -1, -1)
            newColor = ImportShapeHelper.GetColorForRate(rateValue)
            PWXML.PWXMLPolyVRTPolygons(selectedColNum).Colour = newColor
            Dim noOfPts As Integer

            ' Same part rule as ImportZoneMap: multi-part polygons contribute only points before
            ' the second part's start index minus one.
            If shapeFile.PWShapePolygons(cntr).PWShapeNumParts = 1 Then
                noOfPts = shapeFile.PWShapePolygons(cntr).PWShapePoints.Count
            Else
                noOfPts = shapeFile.PWShapePolygons(cntr).PWShapeParts(1) - 1
            End If

            For cntr2 = 0 To noOfPts - 1
                PWXML.AddShapeVRTPoint(selectedColNum, shapeFile.PWShapePolygons(cntr).PWShapePoints(cntr2).PWShapeX, shapeFile.PWShapePolygons(cntr).PWShapePoints(cntr2).PWShapeY)
            Next

            ' The size is computed after all points are added, because the sort below orders by
            ' it.
            PWXML.PWXMLPolyVRTPolygons(selectedColNum).PolygonSize = PWXML.CalcVRTPolySize(selectedColNum)

        Next

        ' sort the PWXMLPolyVRTPolygons by size - descending (biggest first)
        ' we do this as otherwise small polygons will be overlaid with the larger ones when being rendered on screen
        Dim ct = PWXML.PWXMLPolyVRTPolygons.ToList
        ' Comparing y to x gives descending order; the array is replaced after the loop, so
        ' indices returned by AddShapeVRTPolygon are no longer valid past this point.
        ct.Sort(Function(x As PWXMLPolyVRTPoly, y As PWXMLPolyVRTPoly) y.PolygonSize.CompareTo(x.PolygonSize))
        PWXML.PWXMLPolyVRTPolygons = ct.ToArray()

        xmlfilename = PWXML.CreateXMLFileNameOnly
        ' The temp folder is joined by plain concatenation, so it has to end with a path
        ' separator.
        newfilepath = FileHelper.TempFolder & xmlfilename

        PWXML.WriteXMLDataToDisk(newfilepath, "BBCore", True, "WT3")

        ' The legend is written under a name derived from the XML path, and the snapshot is
        ' created from the same file before upload.
        BuildVRTLegend(newfilepath)
        Snapshot.CreateSnapshotFromPWXMLUsingMercator(newfilepath, "", 600, 600, True, "", Nothing, "", Nothing)

        Dim filenames As New List(Of String)
        filenames.Add(xmlfilename)
        ' Sibling names come from replacing the text xml in the file name, so name.xml yields
        ' name.ext, name.png and name.leg, the files uploaded together with the XML.
        filenames.Add(xmlfilename.Replace("xml", "ext"))
        filenames.Add(xmlfilename.Replace("xml", "png"))
        filenames.Add(xmlfilename.Replace("xml", "leg"))

        Dim newJob As Alriria.BlackBoxAPI.Client.Model.JobDTO = MapBuilder.UploadVRTMap(selectedCustomer, selectedFarm, selectedField, filenames, layerName)

        UtilHelper.HidePleaseWait()
        frmMain.MainLayout1.mainView.Cursor = Cursors.Default

        ' On failure the import stops here and no job is marked for display.
        If newJob Is Nothing Then
            MsgBox("Something went wrong with the import", vbOKOnly, "Problem importing file")
            Return
        End If


        frmMain.MainLayout1.mainView.SelectedJobAfterImport = newJob

    End Sub

    ''' <summary>
    ''' Writes one legend entry per rate with the colour at the same index, so it depends on
    ''' CalcNumberOfColors having filled Rates and Colors in matching order and count.
    ''' </summary>
    Private Shared Sub BuildVRTLegend(xmlfilename As String)
        Dim leg As SnapshotLegend = New SnapshotLegend(False)
        For cntr = 0 To ImportShapeHelper.Rates.Count - 1
            leg.AddNewTextAndColor(ImportShapeHelper.Rates(cntr), ImportShapeHelper.Colors(cntr))
        Next
        leg.WriteLegendFile(leg.LegendFileNameFromFilename(xmlfilename))

    End Sub

    ''' <summary>
    ''' Packs EC readings from a point shapefile into a point-values XML with Shallow, Deep and
    ''' Altitude columns, uploads it to the inbox, processes the inbox and deletes the local file.
    ''' It reads the selection through CustomerStore and its Customer, Farm and Field types, using
    ''' Guid and CompanyName.
    ''' </summary>
    Public Shared Sub ImportECData(shapefilename As String, shallowColumn As Short, deepColumn As Short, altitudeColumn As Short)
        Dim xmlfilename As String = ""
        Dim newfilepath As String = ""

        Dim shapeFile As New PWShape
        Dim dbfFile As New PWDBase

        shapeFile.ReadShapeFile(shapefilename)

        Dim selectedCustomer As Customer = CustomerStore.GetState.selectedCustomer
        Dim selectedFarm As Farm = CustomerStore.GetState.selectedFarm
        Dim selectedField As Field = CustomerStore.GetState.selectedField
        'create a point values xml file
        Dim PWXML As New PWXML

        PWXML.PWXMLHeader.CustomerId = selectedCustomer.Guid.ToString
        PWXML.PWXMLHeader.CustomerName = selectedCustomer.CompanyName
        PWXML.PWXMLHeader.FarmId = selectedFarm.Guid
        PWXML.PWXMLHeader.FarmName = selectedFarm.Name
        PWXML.PWXMLHeader.FieldId = selectedField.Guid
        PWXML.PWXMLHeader.FieldName = selectedField.Name
        PWXML.PWXMLHeader.PartFieldId = -1
        PWXML.PWXMLHeader.PartFieldName = ""
        PWXML.PWXMLHeader.OperatorId = -1
        PWXML.PWXMLHeader.OperatorName = "Import"
        PWXML.PWXMLHeader.ImplementId = -1
        PWXML.PWXMLHeader.ImplementName = ""
        PWXML.PWXMLHeader.VehicleId = -1
        PWXML.PWXMLHeader.VehicleName = ""
        PWXML.PWXMLHeader.Units = 1
        PWXML.PWXMLHeader.Country = 0
        PWXML.PWXMLHeader.StartOfJob = PWXML.ConvertNowToISODateandTime
        PWXML.PWXMLHeader.EndOfJob = PWXML.ConvertNowToISODateandTime
        PWXML.PWXMLHeader.JobSizeHa = 0
        PWXML.PWXMLHeader.OptypeId = PWXMLOperationType.POINTVALUES
        PWXML.PWXMLHeader.OpTypeName = "PointValues"
        PWXML.PWXMLHeader.OpSubtypename = "EC Data"

        'load the point data
        PWXML.AddPointValueColumn("Shallow")
        ' The order columns are added fixes their value index: Shallow 0, Deep 1, Altitude 2, as
        ' used in SetPointValueValue.
        PWXML.AddPointValueColumn("Deep")
        PWXML.AddPointValueColumn("Altitude")

        dbfFile.DBFReadFile(IO.Path.ChangeExtension(shapefilename, "dbf"))

        ' The loop runs over DBF records, pairing record cntr with shape point cntr, so the
        ' shapefile needs at least as many points as the DBF has records and in the same order.
        For cntr = 0 To dbfFile.DBFRecords.Count - 1
            Dim newPoint As Long = PWXML.AddPointValuePoint(shapeFile.PWShapePoints(cntr).PWShapeX, shapeFile.PWShapePoints(cntr).PWShapeY)
            ' Values are parsed with invariant culture; an empty or non-numeric field throws.
            PWXML.SetPointValueValue(newPoint, 0, Convert.ToDouble(dbfFile.DBFRecords(cntr).DBFRecordField(shallowColumn), System.Globalization.CultureInfo.InvariantCulture))
            PWXML.SetPointValueValue(newPoint, 1, Convert.ToDouble(dbfFile.DBFRecords(cntr).DBFRecordField(deepColumn), System.Globalization.CultureInfo.InvariantCulture))
            PWXML.SetPointValueValue(newPoint, 2, Convert.ToDouble(dbfFile.DBFRecords(cntr).DBFRecordField(altitudeColumn), System.Globalization.CultureInfo.InvariantCulture))

        Next

        xmlfilename = PWXML.CreateXMLFileNameOnly
        newfilepath = FileHelper.TempFolder & xmlfilename

        PWXML.WriteXMLDataToDisk(newfilepath, "BBCore", True, "WT3")

        ' The inbox is processed right after the upload, and the temp file is deleted only after
        ' that call returns.
        BBCoreWSHelper.UploadFileToInbox(newfilepath, xmlfilename)
        BBCoreWSHelper.ProcessInbox(True)

        FileHelper.DeleteFile(newfilepath)

    End Sub

    ''' <summary>
    ''' Same flow as ImportECData with two columns, EMI at index 0 and Altitude at index 1, and
    ''' subtype "EMI Data".
    ''' </summary>
    Public Shared Sub ImportEMIData(shapefilename As String, emiColumn As Short, altitudeColumn As Short)
        Dim xmlfilename As String = ""
        Dim newfilepath As String = ""

        Dim shapeFile As New PWShape
        Dim dbfFile As New PWDBase

        shapeFile.ReadShapeFile(shapefilename)

        Dim selectedCustomer As Customer = CustomerStore.GetState.selectedCustomer
        Dim selectedFarm As Farm = CustomerStore.GetState.selectedFarm
        Dim selectedField As Field = CustomerStore.GetState.selectedField
        'create a point values xml file
        Dim PWXML As New PWXML

        PWXML.PWXMLHeader.CustomerId = selectedCustomer.Guid.ToString
        PWXML.PWXMLHeader.CustomerName = selectedCustomer.CompanyName
        PWXML.PWXMLHeader.FarmId = selectedFarm.Guid
        PWXML.PWXMLHeader.FarmName = selectedFarm.Name
        PWXML.PWXMLHeader.FieldId = selectedField.Guid
        PWXML.PWXMLHeader.FieldName = selectedField.Name
        PWXML.PWXMLHeader.PartFieldId = -1
        PWXML.PWXMLHeader.PartFieldName = ""
        PWXML.PWXMLHeader.OperatorId = -1
        PWXML.PWXMLHeader.OperatorName = "Import"
        PWXML.PWXMLHeader.ImplementId = -1
        PWXML.PWXMLHeader.ImplementName = ""
        PWXML.PWXMLHeader.VehicleId = -1
        PWXML.PWXMLHeader.VehicleName = ""
        PWXML.PWXMLHeader.Units = 1
        PWXML.PWXMLHeader.Country = 0
        PWXML.PWXMLHeader.StartOfJob = PWXML.ConvertNowToISODateandTime
        PWXML.PWXMLHeader.EndOfJob = PWXML.ConvertNowToISODateandTime
        PWXML.PWXMLHeader.JobSizeHa = 0
        PWXML.PWXMLHeader.OptypeId = PWXMLOperationType.POINTVALUES
        PWXML.PWXMLHeader.OpTypeName = "PointValues"
        PWXML.PWXMLHeader.OpSubtypename = "EMI Data"

        'load the point data
        PWXML.AddPointValueColumn("EMI")
        PWXML.AddPointValueColumn("Altitude")

        dbfFile.DBFReadFile(IO.Path.ChangeExtension(shapefilename, "dbf"))

        ' Record cntr is paired with shape point cntr, so the shapefile must hold at least as many
        ' points as the DBF has records.
        For cntr = 0 To dbfFile.DBFRecords.Count - 1
            Dim newPoint As Long = PWXML.AddPointValuePoint(shapeFile.PWShapePoints(cntr).PWShapeX, shapeFile.PWShapePoints(cntr).PWShapeY)
            PWXML.SetPointValueValue(newPoint, 0, Convert.ToDouble(dbfFile.DBFRecords(cntr).DBFRecordField(emiColumn), System.Globalization.CultureInfo.InvariantCulture))
            PWXML.SetPointValueValue(newPoint, 1, Convert.ToDouble(dbfFile.DBFRecords(cntr).DBFRecordField(altitudeColumn), System.Globalization.CultureInfo.InvariantCulture))

        Next

        xmlfilename = PWXML.CreateXMLFileNameOnly
        newfilepath = FileHelper.TempFolder & xmlfilename

        PWXML.WriteXMLDataToDisk(newfilepath, "BBCore", True, "WT3")

        ' Upload, inbox processing and deletion of the temp XML run in that order, as in
        ' ImportECData.
        BBCoreWSHelper.UploadFileToInbox(newfilepath, xmlfilename)
        BBCoreWSHelper.ProcessInbox(True)

        FileHelper.DeleteFile(newfilepath)

    End Sub

End Class
