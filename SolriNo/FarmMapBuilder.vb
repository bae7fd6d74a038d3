' Renders farm soil report maps to PNG files in the temporary folder by driving a MapFarmReport
' control. Each builder clears the control's overlays, adds contour, zone, VRT or boundary layers
' per field, zooms to the combined extents, copies the control into a bitmap with DrawToBitmap,
' then paints labels or sample values onto that bitmap with GDI+ before saving it. Most public
' entry points first enlarge the control to double width and height and zoom plus one, run one
' private builder per selected nutrient or year, then restore the control. The nutrient, lime,
' pH-only and combined builders share one Shared bitmap that their entry point creates and
' disposes, so those private builders depend on being called from inside an entry point.
Imports Alriria
Imports SolriNo.ReportingWS
Imports SolriNo.ReportHelper
''' <summary>
''' The Shared NutrientMapBmp field is the drawing surface for the nutrient, lime, pH-only and
''' combined builders. It is sized to the control when the entry point runs and is reused for every
''' map in that run: each DrawToBitmap call repaints the full rectangle before new text is drawn on
''' top. Because the field and the control are shared, runs that overlap in time would draw on the
''' same bitmap.
''' </summary>
Public Class FarmMapBuilder

    'Modified a function to creates maps for each nutrient/VRT and save them

    Private Shared NutrientMapBmp As Bitmap = Nothing

    ''' <summary>
    ''' Produces one image per nutrient for which template.nutrients.Contains returns True, in the
    ''' fixed order P, K, Mg, pH, OM. The original size and zoom are captured first so they can be
    ''' put back at the end. For example, an 800x600 control at zoom 14 is rendered at 1600x1200 and
    ''' zoom 15, then returned to 800x600 at zoom 14. Nutrients not in the list produce no file.
    ''' </summary>
    Public Shared Sub BuildNutrientFarmMaps(ByVal mapDisplay As MapFarmReport, ByVal summaryRecords As List(Of PKReportDTO), template As FarmSoilReportSettings)
        'Go to high zoom level
        Dim originalWidth As Integer = mapDisplay.Map.Width
        Dim originalHeight As Integer = mapDisplay.Map.Height
        Dim originalZoom As Double = mapDisplay.Map.Zoom

        'high zoom level for more detailed image
        mapDisplay.Map.Width = originalWidth * 2
        mapDisplay.Map.Height = originalHeight * 2
        ' Raising the zoom by one level halves the ground distance per pixel in GMap.NET's tiled
        ' projection, matching the doubled pixel size.
        mapDisplay.Map.Zoom = originalZoom + 1

        'Create image for drawing
        NutrientMapBmp = New Bitmap(mapDisplay.Map.Width, mapDisplay.Map.Height)

        If template.nutrients.Contains("P") Then
            BuildNutrientMap(mapDisplay, summaryRecords, "P", template)
        End If
        If template.nutrients.Contains("K") Then
            BuildNutrientMap(mapDisplay, summaryRecords, "K", template)
        End If
        If template.nutrients.Contains("Mg") Then
            BuildNutrientMap(mapDisplay, summaryRecords, "Mg", template)
        End If
        If template.nutrients.Contains("pH") Then
            BuildNutrientMap(mapDisplay, summaryRecords, "pH", template)
        End If
        ' OM has its own builder because it draws boundaries, zone maps and percentage captions
        ' rather than contour maps.
        If template.nutrients.Contains("OM") Then
            BuildOMFarmMap(mapDisplay, summaryRecords, template)
        End If
        'Clean up image
        NutrientMapBmp.Dispose()

        ' Restore the size
        mapDisplay.Map.Width = originalWidth
        ' Width, height and zoom go back to the captured values so later users of the control see
        ' it unchanged. The bitmap was disposed just before this, and the field keeps referring to
        ' that disposed object until the next entry point replaces it.
        mapDisplay.Map.Height = originalHeight
        mapDisplay.Map.Zoom = originalZoom
    End Sub

    ''' <summary>
    ''' Build field summary report map
    ''' </summary>
    ''' <param name="mapDisplay"></param>
    ''' <param name="summaryRecords"></param>
    ''' <remarks></remarks>
    Private Shared Sub BuildNutrientMap(ByVal mapDisplay As MapFarmReport, ByVal summaryRecords As List(Of PKReportDTO), ByVal nutrient As String, template As FarmSoilReportSettings)
        ' Draws one nutrient's contour maps with field boundaries for every record that carries
        ' that nutrient, and saves farmnutrient_<nutrient>.png, for example farmnutrient_K.png.
        ' Overlays from the previous nutrient are cleared first, so each image shows only one
        ' nutrient's layers.
        mapDisplay.ClearAllOverlays()

        Dim mapFieldNames As New List(Of FarmMapBuilderFieldNames)

        'Add Filled Polygons to map
        For Each r As PKReportDTO In summaryRecords
            ' Every record gets a name entry, even one without data; its MapExtents then stays
            ' Nothing and DrawFieldNames skips it.
            Dim mapName As New FarmMapBuilderFieldNames
            mapName.FieldName = r.FieldName

            If nutrient = "P" AndAlso r.P IsNot Nothing AndAlso r.P.Nutrient IsNot Nothing Then
                ' MapExtents is assigned twice and the boundary result on the next line wins, so
                ' field-name labels are centred on the field boundary rather than on the contour.
                mapName.MapExtents = mapDisplay.AddContourMap(r.P.Nutrient.Filename)
                mapName.MapExtents = mapDisplay.AddBoundaryMap(r.FieldBoundaryFilename, CType(0, Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum), "WorkingBoundary", Nothing, True)
            End If

            If nutrient = "K" AndAlso r.K IsNot Nothing AndAlso r.K.Nutrient IsNot Nothing Then
                mapName.MapExtents = mapDisplay.AddContourMap(r.K.Nutrient.Filename)
                mapName.MapExtents = mapDisplay.AddBoundaryMap(r.FieldBoundaryFilename, CType(0, Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum), "WorkingBoundary", Nothing, True)
            End If

            If nutrient = "Mg" AndAlso r.Mg IsNot Nothing AndAlso r.Mg.Nutrient IsNot Nothing Then
                mapName.MapExtents = mapDisplay.AddContourMap(r.Mg.Nutrient.Filename)
                mapName.MapExtents = mapDisplay.AddBoundaryMap(r.FieldBoundaryFilename, CType(0, Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum), "WorkingBoundary", Nothing, True)
            End If

            If nutrient = "pH" AndAlso r.pH IsNot Nothing AndAlso r.pH.Nutrient IsNot Nothing Then
                mapName.MapExtents = mapDisplay.AddContourMap(r.pH.Nutrient.Filename)
                mapName.MapExtents = mapDisplay.AddBoundaryMap(r.FieldBoundaryFilename, CType(0, Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum), "WorkingBoundary", Nothing, True)
            End If

            mapFieldNames.Add(mapName)
        Next

        ' When no record had the nutrient, no overlays exist and no file is written for that
        ' nutrient.
        If mapDisplay.Map.Overlays.Count <> 0 Then

            'Zoom to Farm
            mapDisplay.ZoomToExtents(mapDisplay.GetExtents)

            'Transfer current map to bitmap
            mapDisplay.Map.DrawToBitmap(NutrientMapBmp, New Rectangle(0, 0, mapDisplay.Map.Width, mapDisplay.Map.Height))
            ' Text is drawn after the capture so it sits on top of the map image. Positions come
            ' from FromLatLngToLocal, which uses the zoom and position left by ZoomToExtents, so
            ' the control must not be moved between the capture and the drawing.
            Dim gr As Graphics = Graphics.FromImage(NutrientMapBmp)

            If template.ShowFieldNamesOnMapForNutrientStatus Then
                DrawFieldNames(gr, mapDisplay, mapFieldNames, False)
            End If

            ' DisplayTypeForNutrient chooses between raw results (PPM) and index values
            ' (INDICIES); with any other display type, no sample text is drawn even when
            ' ShowSampleResultsForNutrient is set.
            If template.ShowSampleResultsForNutrient And template.DisplayTypeForNutrient = DisplayType.PPM Then
                DrawPPMOnMap(gr, mapDisplay, summaryRecords, nutrient)
            End If

            If template.ShowSampleResultsForNutrient And template.DisplayTypeForNutrient = DisplayType.INDICIES Then
                DrawIndexOnMap(gr, mapDisplay, summaryRecords, nutrient)
            End If
            ' The Graphics is released before MakeTransparent and Save work on the bitmap.
            gr.Dispose()

            ' make the background transparent for the empty provider
            If mapDisplay.Map.MapProvider Is GMap.NET.MapProviders.GMapProviders.EmptyProvider Then
                ' The pixel at (1,1) is taken as the background colour. Every pixel of exactly
                ' that colour becomes fully transparent, including any inside the map or the text
                ' that happen to match it.
                Dim TransparentColor As System.Drawing.Color = NutrientMapBmp.GetPixel(1, 1)
                NutrientMapBmp.MakeTransparent(TransparentColor)
            End If
            ' The path is built by appending the name directly to TempFolder, so TempFolder must
            ' already end with a path separator.
            NutrientMapBmp.Save(FileHelper.TempFolder & "farmnutrient_" & nutrient & ".png")
        End If
    End Sub


    ''' <summary>
    ''' Draws OM as field boundaries plus zone maps and writes farmnutrient_OM.png. Unlike the other
    ''' nutrients, the boundary extents are stored on the record itself in FieldBoundaryExtents, and
    ''' the caption loop below reads them back.
    ''' </summary>
    Private Shared Sub BuildOMFarmMap(ByVal mapDisplay As MapFarmReport, ByVal summaryRecords As List(Of PKReportDTO), template As FarmSoilReportSettings)
        mapDisplay.ClearAllOverlays()

        'Add Filled Polygons to map
        For Each r As PKReportDTO In summaryRecords

            ' A field is included only when OM exists and its average converts to True in this
            ' test, so a field with an OM average of zero gets no boundary or zone map. VB treats
            ' Nothing as equal to "", so a missing zone file name adds the boundary alone.
            If r.OM IsNot Nothing AndAlso r.OM.AverageValue Then
                r.FieldBoundaryExtents = mapDisplay.AddBoundaryMap(r.FieldBoundaryFilename, CType(0, Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum), "WorkingBoundary", Nothing, True)
                If r.OM.ZoneMapFilename <> "" Then
                    mapDisplay.AddZoneMap(r.OM.ZoneMapFilename)
                End If
            End If

        Next

        ' As in BuildNutrientMap, no file is written when no field qualified.
        If mapDisplay.Map.Overlays.Count <> 0 Then

            'Zoom to Farm
            mapDisplay.ZoomToExtents(mapDisplay.GetExtents)

            'Transfer current map to bitmap
            mapDisplay.Map.DrawToBitmap(NutrientMapBmp, New Rectangle(0, 0, mapDisplay.Map.Width, mapDisplay.Map.Height))
            Dim gr As Graphics = Graphics.FromImage(NutrientMapBmp)



            For Each r As PKReportDTO In summaryRecords
                ' IsHideCaption marks a field whose average, minimum and maximum are equal and
                ' which has no samples; such a field gets one caption at its centre instead of
                ' per-sample values. For example, average 3.2, minimum 3.2, maximum 3.2 and zero
                ' samples draws a single "3.2%". Samples must not be Nothing when OM is present,
                ' because Count is read here.
                Dim IsHideCaption As Boolean = r.OM IsNot Nothing AndAlso ((r.OM.AverageValue = r.OM.MinimumValue) AndAlso (r.OM.AverageValue = r.OM.MaximumValue) AndAlso r.OM.Samples.Count = 0)

                ' Records without boundary extents get no OM text.
                If r.OM IsNot Nothing AndAlso r.FieldBoundaryExtents IsNot Nothing Then
                    If IsHideCaption = True Then
                        ' draw a text at the center of r.FieldBoundaryExtents
                        Dim posExtents As New GMap.NET.PointLatLng(r.FieldBoundaryExtents.CenterOfExtentsY, r.FieldBoundaryExtents.CenterOfExtentsX)
                        ' PointLatLng takes latitude first, so CenterOfExtentsY is passed as
                        ' latitude and CenterOfExtentsX as longitude; the result is the control
                        ' pixel at the current zoom.
                        Dim pos As GMap.NET.GPoint = mapDisplay.Map.FromLatLngToLocal(posExtents)
                        ReportHelper.DrawCenterText(gr, r.OM.AverageValue.ToString & "%", 18, pos.X, pos.Y, False, Color.Black)
                    Else
                        'show points
                        For Each s As ReportSamplesDTO In r.OM.Samples
                            ' Each sample is labelled at its own coordinates with its result
                            ' followed by a percent sign, at size 18.
                            Dim zonePosition As GMap.NET.GPoint = mapDisplay.Map.FromLatLngToLocal(New GMap.NET.PointLatLng(s.Latitude, s.Longitude))
                            ReportHelper.DrawCenterText(gr, s.Result.ToString & "%", 18, zonePosition.X, zonePosition.Y, False, Color.Black)
                        Next
                    End If
                End If
            Next

            ' make the background transparent for the empty provider
            If mapDisplay.Map.MapProvider Is GMap.NET.MapProviders.GMapProviders.EmptyProvider Then
                Dim TransparentColor As System.Drawing.Color = NutrientMapBmp.GetPixel(1, 1)
                NutrientMapBmp.MakeTransparent(TransparentColor)
            End If
            NutrientMapBmp.Save(FileHelper.TempFolder & "farmnutrient_OM.png")
            gr.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Produces one lime image for the given year when pH is in the template's nutrient list, using
    ''' the same enlarge, render and restore sequence as BuildNutrientFarmMaps. The year is passed
    ''' on unchanged; BuildLimeFarmMap reads VRT data only for 1 and 2.
    ''' </summary>
    Public Shared Sub BuildLimeOnlyFarmMaps(ByVal mapDisplay As MapFarmReport, ByVal summaryRecords As List(Of pHReportDTO), template As FarmSoilReportSettings, year As Int16)
        'Go to high zoom level
        Dim originalWidth As Integer = mapDisplay.Map.Width
        Dim originalHeight As Integer = mapDisplay.Map.Height
        Dim originalZoom As Double = mapDisplay.Map.Zoom

        'high zoom level for more detailed image
        mapDisplay.Map.Width = originalWidth * 2
        mapDisplay.Map.Height = originalHeight * 2
        mapDisplay.Map.Zoom = originalZoom + 1

        'Create image for drawing
        NutrientMapBmp = New Bitmap(mapDisplay.Map.Width, mapDisplay.Map.Height)

        If template.nutrients.Contains("pH") Then
            BuildLimeFarmMap(mapDisplay, summaryRecords, template, year)
        End If

        'Clean up image
        NutrientMapBmp.Dispose()

        ' Restore the size
        mapDisplay.Map.Width = originalWidth
        mapDisplay.Map.Height = originalHeight
        mapDisplay.Map.Zoom = originalZoom

    End Sub

    ''' <summary>
    ''' Draws the chosen year's VRT map under every field boundary and saves
    ''' farmnutrient_Lime&lt;year&gt;.png. For year 1 or 2, each record must carry a pH entry,
    ''' because r.pH is read without a check; AndAlso skips that read for other years.
    ''' </summary>
    Private Shared Sub BuildLimeFarmMap(ByVal mapDisplay As MapFarmReport, ByVal summaryRecords As List(Of pHReportDTO), template As FarmSoilReportSettings, year As Int16)
        mapDisplay.ClearAllOverlays()

        Dim mapFieldNames As New List(Of FarmMapBuilderFieldNames)

        For Each r As pHReportDTO In summaryRecords
            Dim mapName As New FarmMapBuilderFieldNames
            mapName.FieldName = r.FieldName

            If year = 1 AndAlso r.pH.VRTYear1 IsNot Nothing Then

                mapName.MapExtents = mapDisplay.AddVRTMap(r.pH.VRTYear1.Filename, False)

            End If

            If year = 2 AndAlso r.pH.VRTYear2 IsNot Nothing Then

                mapName.MapExtents = mapDisplay.AddVRTMap(r.pH.VRTYear2.Filename, False)

            End If

            ' The boundary is added for every record regardless of year, so a year without VRT
            ' data, or any year other than 1 or 2, still yields an image of boundaries and names.
            ' Its extents replace the VRT extents for labelling.
            mapName.MapExtents = mapDisplay.AddBoundaryMap(r.FieldBoundaryFilename, CType(0, Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum), "WorkingBoundary", Nothing, True)

            mapFieldNames.Add(mapName)
        Next

        If mapDisplay.Map.Overlays.Count <> 0 Then

            'Zoom to Farm
            mapDisplay.ZoomToExtents(mapDisplay.GetExtents)


            'Transfer current map to bitmap
            mapDisplay.Map.DrawToBitmap(NutrientMapBmp, New Rectangle(0, 0, mapDisplay.Map.Width, mapDisplay.Map.Height))
            Dim gr As Graphics = Graphics.FromImage(NutrientMapBmp)
            ' Field names are always drawn on lime maps; no template setting is checked here.
            DrawFieldNames(gr, mapDisplay, mapFieldNames, False)

            ' make the background transparent for the empty provider
            If mapDisplay.Map.MapProvider Is GMap.NET.MapProviders.GMapProviders.EmptyProvider Then
                Dim TransparentColor As System.Drawing.Color = NutrientMapBmp.GetPixel(1, 1)
                NutrientMapBmp.MakeTransparent(TransparentColor)
            End If
            ' year is formatted with ToString, so year 2 gives farmnutrient_Lime2.png.
            NutrientMapBmp.Save(FileHelper.TempFolder & "farmnutrient_Lime" & year.ToString & ".png")
            gr.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Entry point for pH-only reports. It uses the same enlarge, render and restore sequence and
    ''' writes farmnutrient_pH.png, the same name BuildNutrientFarmMaps uses for pH, so whichever
    ''' runs later leaves its image in the temporary folder.
    ''' </summary>
    Public Shared Sub BuildpHOnlyFarmMaps(ByVal mapDisplay As MapFarmReport, ByVal summaryRecords As List(Of pHReportDTO), template As FarmSoilReportSettings)
        'Go to high zoom level
        Dim originalWidth As Integer = mapDisplay.Map.Width
        Dim originalHeight As Integer = mapDisplay.Map.Height
        Dim originalZoom As Double = mapDisplay.Map.Zoom

        'high zoom level for more detailed image
        mapDisplay.Map.Width = originalWidth * 2
        mapDisplay.Map.Height = originalHeight * 2
        mapDisplay.Map.Zoom = originalZoom + 1

        'Create image for drawing
        NutrientMapBmp = New Bitmap(mapDisplay.Map.Width, mapDisplay.Map.Height)

        If template.nutrients.Contains("pH") Then
            BuildNutrientMappHOnly(mapDisplay, summaryRecords, "pH", template)
        End If

        'Clean up image
        NutrientMapBmp.Dispose()

        ' Restore the size
        mapDisplay.Map.Width = originalWidth
        mapDisplay.Map.Height = originalHeight
        mapDisplay.Map.Zoom = originalZoom

    End Sub

    Private Shared Sub BuildNutrientMappHOnly(ByVal mapDisplay As MapFarmReport, ByVal summaryRecords As List(Of pHReportDTO), ByVal nutrient As String, template As FarmSoilReportSettings)
        ' Like BuildNutrientMap, but for pHReportDTO records and without null checks: when
        ' nutrient is "pH", every record must have pH and pH.Nutrient. Any other nutrient value
        ' adds no overlays, so nothing is saved.
        mapDisplay.ClearAllOverlays()

        Dim mapFieldNames As New List(Of FarmMapBuilderFieldNames)

        For Each r As pHReportDTO In summaryRecords
            Dim mapName As New FarmMapBuilderFieldNames
            mapName.FieldName = r.FieldName

            If nutrient = "pH" Then
                mapName.MapExtents = mapDisplay.AddContourMap(r.pH.Nutrient.Filename)
                mapName.MapExtents = mapDisplay.AddBoundaryMap(r.FieldBoundaryFilename, CType(0, Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum), "WorkingBoundary", Nothing, True)
            End If

            mapFieldNames.Add(mapName)
        Next

        If mapDisplay.Map.Overlays.Count <> 0 Then

            'Zoom to Farm
            mapDisplay.ZoomToExtents(mapDisplay.GetExtents)


            'Transfer current map to bitmap
            mapDisplay.Map.DrawToBitmap(NutrientMapBmp, New Rectangle(0, 0, mapDisplay.Map.Width, mapDisplay.Map.Height))
            Dim gr As Graphics = Graphics.FromImage(NutrientMapBmp)
            ' Field names follow the same ShowFieldNamesOnMapForNutrientStatus setting as the
            ' multi-nutrient maps.
            If template.ShowFieldNamesOnMapForNutrientStatus Then
                DrawFieldNames(gr, mapDisplay, mapFieldNames, False)
            End If

            If template.ShowSampleResultsForNutrient Then
                ' pH values are drawn whenever sample results are enabled; DisplayTypeForNutrient
                ' is not consulted for pH-only maps.
                DrawpHOnMap(gr, mapDisplay, summaryRecords, nutrient)
            End If
            gr.Dispose()

            ' make the background transparent for the empty provider
            If mapDisplay.Map.MapProvider Is GMap.NET.MapProviders.GMapProviders.EmptyProvider Then
                Dim TransparentColor As System.Drawing.Color = NutrientMapBmp.GetPixel(1, 1)
                NutrientMapBmp.MakeTransparent(TransparentColor)
            End If
            NutrientMapBmp.Save(FileHelper.TempFolder & "farmnutrient_" & nutrient & ".png")
        End If
    End Sub


    ''' <summary>
    ''' Writes each pH sample result with one decimal at size 9, smaller than the size 18 used
    ''' elsewhere; for example, a result of 6.47 is drawn as 6.5. Every record's pH entry and its
    ''' Samples list must be present, because both loops read them before the nutrient test.
    ''' </summary>
    Private Shared Sub DrawpHOnMap(ByRef gr As Graphics, ByVal mapDisplay As MapFarmReport, ByVal summaryRecords As List(Of pHReportDTO), ByVal nutrient As String)
        For Each r As pHReportDTO In summaryRecords
            For Each s As ReportSamplesDTO In r.pH.Samples
                Dim zonePosition As GMap.NET.GPoint = mapDisplay.Map.FromLatLngToLocal(New GMap.NET.PointLatLng(s.Latitude, s.Longitude))
                If nutrient = "pH" Then
                    ReportHelper.DrawCenterText(gr, s.Result.ToString("0.0"), 9, zonePosition.X, zonePosition.Y, False, Color.Black)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Places each field name at the centre of the extents recorded for it, converting latitude and
    ''' longitude to control pixels at the current zoom, and draws it as outlined 18-point Arial
    ''' text. Entries whose extents are Nothing are skipped.
    ''' </summary>
    Private Shared Sub DrawFieldNames(ByRef gr As Graphics, ByVal mapDisplay As MapFarmReport, ByVal fieldnames As List(Of FarmMapBuilderFieldNames), displayFieldSize As Boolean)

        For Each fn As FarmMapBuilderFieldNames In fieldnames
            If fn.MapExtents IsNot Nothing Then
                Dim zonePosition As GMap.NET.GPoint = mapDisplay.Map.FromLatLngToLocal(New GMap.NET.PointLatLng(fn.MapExtents.CenterOfExtentsY, fn.MapExtents.CenterOfExtentsX))
                If displayFieldSize Then
                    ReportHelper.DrawOutlineText(gr, zonePosition, fn.FieldName, New Font("Arial", 18))

                Else
                    ReportHelper.DrawOutlineText(gr, zonePosition, fn.FieldName, New Font("Arial", 18))
                End If


            End If
        Next

    End Sub

    ''' <summary>
    ''' Draws raw sample results for the chosen nutrient at size 18. The If operator yields Nothing
    ''' when the record lacks that nutrient, and the samples test then skips the record.
    ''' </summary>
    Private Shared Sub DrawPPMOnMap(ByRef gr As Graphics, ByVal mapDisplay As MapFarmReport, ByVal summaryRecords As List(Of PKReportDTO), ByVal nutrient As String)
        For Each r As PKReportDTO In summaryRecords
            Dim samples As List(Of ReportSamplesDTO)
            If nutrient = "P" Then
                samples = If(r.P Is Nothing, Nothing, r.P.Samples)
            End If
            If nutrient = "K" Then
                samples = If(r.K Is Nothing, Nothing, r.K.Samples)
            End If
            If nutrient = "Mg" Then
                samples = If(r.Mg Is Nothing, Nothing, r.Mg.Samples)
            End If
            If nutrient = "pH" Then
                samples = If(r.pH Is Nothing, Nothing, r.pH.Samples)
            End If
            If nutrient = "OM" Then
                samples = If(r.OM Is Nothing, Nothing, r.OM.Samples)
            End If
            If samples IsNot Nothing Then
                For Each s As ReportSamplesDTO In samples
                    Dim zonePosition As GMap.NET.GPoint = mapDisplay.Map.FromLatLngToLocal(New GMap.NET.PointLatLng(s.Latitude, s.Longitude))
                    ReportHelper.DrawCenterText(gr, s.Result, 18, zonePosition.X, zonePosition.Y, False, Color.Black)
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same walk as DrawPPMOnMap, but writes each sample's Index, except for pH, where the raw
    ''' Result is shown. OM has no branch here; BuildOMFarmMap draws its own captions.
    ''' </summary>
    Private Shared Sub DrawIndexOnMap(ByRef gr As Graphics, ByVal mapDisplay As MapFarmReport, ByVal summaryRecords As List(Of PKReportDTO), ByVal nutrient As String)
        For Each r As PKReportDTO In summaryRecords
            Dim samples As List(Of ReportSamplesDTO)
            If nutrient = "P" Then
                samples = If(r.P Is Nothing, Nothing, r.P.Samples)
            End If
            If nutrient = "K" Then
                samples = If(r.K Is Nothing, Nothing, r.K.Samples)
            End If
            If nutrient = "Mg" Then
                samples = If(r.Mg Is Nothing, Nothing, r.Mg.Samples)
            End If
            If nutrient = "pH" Then
                samples = If(r.pH Is Nothing, Nothing, r.pH.Samples)
            End If
            If samples IsNot Nothing Then
                For Each s As ReportSamplesDTO In samples
                    Dim zonePosition As GMap.NET.GPoint = mapDisplay.Map.FromLatLngToLocal(New GMap.NET.PointLatLng(s.Latitude, s.Longitude))
                    ' CObj makes Result an Object so both operands of If share one type, and
                    ' DrawCenterText receives whichever value was chosen.
                    Dim value As Object = If(nutrient = "pH", CObj(s.Result), s.Index)
                    ReportHelper.DrawCenterText(gr, value, 18, zonePosition.X, zonePosition.Y, False, Color.Black)
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Display boundary map
    ''' </summary>
    ''' <param name="mapDisplay"></param>
    ''' <param name="summaryRecords"></param>
    ''' <remarks></remarks>
    Public Shared Sub BuildFarmBoundaryMap(ByVal mapDisplay As MapFarmReport, ByVal summaryRecords() As FarmPKReportDTO)
        ' This overload takes a FarmPKReportDTO array and renders at the control's current size,
        ' with no zoom change, no overlay check and no transparency step, then saves boundary.png.
        ' Every record's boundary is added and labelled with its name; FieldSize is stored on the
        ' entry but does not appear in the label.
        Dim mapBmp As New Bitmap(mapDisplay.Map.Width, mapDisplay.Map.Height)

        mapDisplay.ClearAllOverlays()

        'Add Filled Polygons to map
        Dim mapFieldNames As New List(Of FarmMapBuilderFieldNames)
        For Each r As FarmPKReportDTO In summaryRecords
            Dim mapField As New FarmMapBuilderFieldNames
            mapField.FieldName = r.FieldName
            mapField.FieldSize = r.FieldSize
            mapField.MapExtents = mapDisplay.AddBoundaryMap(r.FieldBoundaryFilename, CType(0, Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum), "WorkingBoundary", Nothing, True)
            mapFieldNames.Add(mapField)
        Next

        'Zoom to Farm
        mapDisplay.ZoomToExtents(mapDisplay.GetExtents)

        'Transfer current map to bitmap
        mapDisplay.Map.DrawToBitmap(mapBmp, New Rectangle(0, 0, mapDisplay.Map.Width, mapDisplay.Map.Height))
        Dim gr As Graphics = Graphics.FromImage(mapBmp)

        DrawFieldNames(gr, mapDisplay, mapFieldNames, True)
        gr.Dispose()

        'Save map
        mapBmp.Save(FileHelper.TempFolder + "boundary.png")
        mapBmp.Dispose()
    End Sub

    ''' <summary>
    ''' Enlarged-render boundary map for PKReportDTO lists. Labels are drawn only when
    ''' ShowFieldNamesOnMapForFarm is set, and the empty-provider background is made transparent. It
    ''' writes the same boundary.png as the other two boundary builders, so the last one called
    ''' wins.
    ''' </summary>
    Public Shared Sub BuildFarmBoundaryMap(ByVal mapDisplay As MapFarmReport, ByVal summaryRecords As List(Of PKReportDTO), reportSettings As FarmSoilReportSettings)
        'Go to high zoom level
        Dim originalWidth As Integer = mapDisplay.Map.Width
        Dim originalHeight As Integer = mapDisplay.Map.Height
        Dim originalZoom As Double = mapDisplay.Map.Zoom

        'high zoom level for more detailed image
        mapDisplay.Map.Width = originalWidth * 2
        mapDisplay.Map.Height = originalHeight * 2
        mapDisplay.Map.Zoom = originalZoom + 1

        ' This builder uses its own local bitmap rather than the shared field, so it does not need
        ' a nutrient entry point around it. The bitmap is created after the size change so it
        ' matches the enlarged control.
        Dim mapBmp As New Bitmap(mapDisplay.Map.Width, mapDisplay.Map.Height)

        mapDisplay.ClearAllOverlays()

        'Add Filled Polygons to map
        Dim mapFieldNames As New List(Of FarmMapBuilderFieldNames)

        For Each r As PKReportDTO In summaryRecords
            Dim mapField As New FarmMapBuilderFieldNames
            mapField.FieldName = r.FieldName
            mapField.FieldSize = r.FieldSize
            mapField.MapExtents = mapDisplay.AddBoundaryMap(r.FieldBoundaryFilename, CType(0, Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum), "WorkingBoundary", Nothing, True)
            mapFieldNames.Add(mapField)
        Next

        'Zoom to Farm
        mapDisplay.ZoomToExtents(mapDisplay.GetExtents)

        'Transfer current map to bitmap
        mapDisplay.Map.DrawToBitmap(mapBmp, New Rectangle(0, 0, mapDisplay.Map.Width, mapDisplay.Map.Height))
        Dim gr As Graphics = Graphics.FromImage(mapBmp)
        If reportSettings.ShowFieldNamesOnMapForFarm Then
            DrawFieldNames(gr, mapDisplay, mapFieldNames, True)
        End If
        ' make the background transparent for the empty provider
        If mapDisplay.Map.MapProvider Is GMap.NET.MapProviders.GMapProviders.EmptyProvider Then
            Dim TransparentColor As System.Drawing.Color = mapBmp.GetPixel(1, 1)
            mapBmp.MakeTransparent(TransparentColor)
        End If
        'Save map
        mapBmp.Save(FileHelper.TempFolder + "boundary.png")
        gr.Dispose()
        mapBmp.Dispose()

        ' Size and zoom are restored only after the bitmap has been saved and released.
        mapDisplay.Map.Width = originalWidth
        mapDisplay.Map.Height = originalHeight
        mapDisplay.Map.Zoom = originalZoom
    End Sub

    ''' <summary>
    ''' Same steps as the PKReportDTO boundary overload, taking pHReportDTO records instead, with
    ''' the same settings and the same boundary.png output.
    ''' </summary>
    Public Shared Sub BuildFarmBoundaryMappHOnly(ByVal mapDisplay As MapFarmReport, ByVal summaryRecords As List(Of pHReportDTO), reportSettings As FarmSoilReportSettings)
        'Go to high zoom level
        Dim originalWidth As Integer = mapDisplay.Map.Width
        Dim originalHeight As Integer = mapDisplay.Map.Height
        Dim originalZoom As Double = mapDisplay.Map.Zoom

        'high zoom level for more detailed image
        mapDisplay.Map.Width = originalWidth * 2
        mapDisplay.Map.Height = originalHeight * 2
        mapDisplay.Map.Zoom = originalZoom + 1

        Dim mapBmp As New Bitmap(mapDisplay.Map.Width, mapDisplay.Map.Height)

        mapDisplay.ClearAllOverlays()

        'Add Filled Polygons to map
        Dim mapFieldNames As New List(Of FarmMapBuilderFieldNames)

        For Each r As pHReportDTO In summaryRecords
            Dim mapField As New FarmMapBuilderFieldNames
            mapField.FieldName = r.FieldName
            mapField.FieldSize = r.FieldSize
            mapField.MapExtents = mapDisplay.AddBoundaryMap(r.FieldBoundaryFilename, CType(0, Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum), "WorkingBoundary", Nothing, True)
            mapFieldNames.Add(mapField)
        Next

        'Zoom to Farm
        mapDisplay.ZoomToExtents(mapDisplay.GetExtents)

        'Transfer current map to bitmap
        mapDisplay.Map.DrawToBitmap(mapBmp, New Rectangle(0, 0, mapDisplay.Map.Width, mapDisplay.Map.Height))
        Dim gr As Graphics = Graphics.FromImage(mapBmp)

        If reportSettings.ShowFieldNamesOnMapForFarm Then
            DrawFieldNames(gr, mapDisplay, mapFieldNames, True)
        End If

        ' make the background transparent for the empty provider
        If mapDisplay.Map.MapProvider Is GMap.NET.MapProviders.GMapProviders.EmptyProvider Then
            Dim TransparentColor As System.Drawing.Color = mapBmp.GetPixel(1, 1)
            mapBmp.MakeTransparent(TransparentColor)
        End If
        'Save map
        mapBmp.Save(FileHelper.TempFolder + "boundary.png")
        gr.Dispose()
        mapBmp.Dispose()

        mapDisplay.Map.Width = originalWidth
        mapDisplay.Map.Height = originalHeight
        mapDisplay.Map.Zoom = originalZoom
    End Sub

#Region "Combined Application Functions"

    ''' <summary>
    ''' Display combined application maps
    ''' </summary>
    ''' <param name="mapDisplay"></param>
    ''' <param name="summaryRecords"></param>
    ''' <param name="template"></param>
    ''' <remarks></remarks>
    Public Shared Sub BuildCombinedApplicationFarmMaps(ByVal mapDisplay As MapFarmReport, ByVal summaryRecords() As FarmPKReportDTO, ByVal template As FarmReportTemplate)
        'Create image for drawing
        NutrientMapBmp = New Bitmap(mapDisplay.Map.Width, mapDisplay.Map.Height)

        ' Combined application maps are rendered at the control's current size with no zoom
        ' change. One image is built for each selected product (P, K, Mg, Lime) and each selected
        ' year from 1 to 4, so with everything enabled there are 16 images; Lime uses the pH data
        ' and names, as in combinedvrt_pH_2.png.
        If template.ProductP Then
            If template.Year1 Then
                BuildCombinedApplicationMap(mapDisplay, summaryRecords, "P", template, 1)
            End If
            If template.Year2 Then
                BuildCombinedApplicationMap(mapDisplay, summaryRecords, "P", template, 2)
            End If
            If template.Year3 Then
                BuildCombinedApplicationMap(mapDisplay, summaryRecords, "P", template, 3)
            End If
            If template.Year4 Then
                BuildCombinedApplicationMap(mapDisplay, summaryRecords, "P", template, 4)
            End If
        End If

        If template.ProductK Then
            If template.Year1 Then
                BuildCombinedApplicationMap(mapDisplay, summaryRecords, "K", template, 1)
            End If
            If template.Year2 Then
                BuildCombinedApplicationMap(mapDisplay, summaryRecords, "K", template, 2)
            End If
            If template.Year3 Then
                BuildCombinedApplicationMap(mapDisplay, summaryRecords, "K", template, 3)
            End If
            If template.Year4 Then
                BuildCombinedApplicationMap(mapDisplay, summaryRecords, "K", template, 4)
            End If
        End If

        If template.ProductMg Then
            If template.Year1 Then
                BuildCombinedApplicationMap(mapDisplay, summaryRecords, "Mg", template, 1)
            End If
            If template.Year2 Then
                BuildCombinedApplicationMap(mapDisplay, summaryRecords, "Mg", template, 2)
            End If
            If template.Year3 Then
                BuildCombinedApplicationMap(mapDisplay, summaryRecords, "Mg", template, 3)
            End If
            If template.Year4 Then
                BuildCombinedApplicationMap(mapDisplay, summaryRecords, "Mg", template, 4)
            End If
        End If

        If template.ProductLime Then
            If template.Year1 Then
                BuildCombinedApplicationMap(mapDisplay, summaryRecords, "pH", template, 1)
            End If
            If template.Year2 Then
                BuildCombinedApplicationMap(mapDisplay, summaryRecords, "pH", template, 2)
            End If
            If template.Year3 Then
                BuildCombinedApplicationMap(mapDisplay, summaryRecords, "pH", template, 3)
            End If
            If template.Year4 Then
                BuildCombinedApplicationMap(mapDisplay, summaryRecords, "pH", template, 4)
            End If
        End If

        'Clean up image
        NutrientMapBmp.Dispose()

    End Sub

    ''' <summary>
    ''' Build the actual combined applications map
    ''' </summary>
    ''' <param name="mapDisplay"></param>
    ''' <param name="summaryRecords"></param>
    ''' <remarks></remarks>
    Private Shared Sub BuildCombinedApplicationMap(ByVal mapDisplay As MapFarmReport, ByVal summaryRecords() As FarmPKReportDTO, ByVal nutrient As String, template As FarmReportTemplate, ByVal Year As Short)
        ' Draws the field boundaries and the chosen year's VRT map for one product, then saves
        ' combinedvrt_<nutrient>_<year>.png, for example combinedvrt_Mg_3.png. A VRT layer is
        ' added only when that year's TotalProduct is non-zero, so a field with no product for the
        ' year shows its boundary alone.
        mapDisplay.ClearAllOverlays()

        'Add Filled Polygons to map
        Dim mapFieldNames As New List(Of FarmMapBuilderFieldNames)

        For Each r As FarmPKReportDTO In summaryRecords
            Dim mapName As New FarmMapBuilderFieldNames
            mapName.FieldName = r.FieldName

            If nutrient = "P" Then
                ' The boundary's returned extents are not stored, so MapExtents holds only VRT
                ' extents and stays Nothing for fields without product that year.
                mapDisplay.AddBoundaryMap(r.FieldBoundaryFilename, -1, "WorkingBoundary", Nothing, True)

                ' And evaluates every operand, so each of the four tests reads its own VRTYear
                ' entry even when Year does not match. Each record must therefore carry the
                ' selected nutrient with all four year entries present. The template Year flag
                ' repeats the check the caller already made.
                If template.Year1 And Year = 1 And Not (r.P.VRTYear1.TotalProduct = 0) Then
                    mapName.MapExtents = mapDisplay.AddVRTMap(r.P.VRTYear1.Filename, False)
                End If
                If template.Year2 And Year = 2 And Not (r.P.VRTYear2.TotalProduct = 0) Then
                    mapName.MapExtents = mapDisplay.AddVRTMap(r.P.VRTYear2.Filename, False)
                End If
                If template.Year3 And Year = 3 And Not (r.P.VRTYear3.TotalProduct = 0) Then
                    mapName.MapExtents = mapDisplay.AddVRTMap(r.P.VRTYear3.Filename, False)
                End If
                If template.Year4 And Year = 4 And Not (r.P.VRTYear4.TotalProduct = 0) Then
                    mapName.MapExtents = mapDisplay.AddVRTMap(r.P.VRTYear4.Filename, False)
                End If
            End If

            If nutrient = "K" Then
                mapDisplay.AddBoundaryMap(r.FieldBoundaryFilename, -1, "WorkingBoundary", Nothing, True)

                If template.Year1 And Year = 1 And Not (r.K.VRTYear1.TotalProduct = 0) Then
                    mapName.MapExtents = mapDisplay.AddVRTMap(r.K.VRTYear1.Filename, False)
                End If
                If template.Year2 And Year = 2 And Not (r.K.VRTYear2.TotalProduct = 0) Then
                    mapName.MapExtents = mapDisplay.AddVRTMap(r.K.VRTYear2.Filename, False)
                End If
                If template.Year3 And Year = 3 And Not (r.K.VRTYear3.TotalProduct = 0) Then
                    mapName.MapExtents = mapDisplay.AddVRTMap(r.K.VRTYear3.Filename, False)
                End If
                If template.Year4 And Year = 4 And Not (r.K.VRTYear4.TotalProduct = 0) Then
                    mapName.MapExtents = mapDisplay.AddVRTMap(r.K.VRTYear4.Filename, False)
                End If
            End If

            If nutrient = "Mg" Then
                mapDisplay.AddBoundaryMap(r.FieldBoundaryFilename, -1, "WorkingBoundary", Nothing, True)

                If template.Year1 And Year = 1 And Not (r.Mg.VRTYear1.TotalProduct = 0) Then
                    mapName.MapExtents = mapDisplay.AddVRTMap(r.Mg.VRTYear1.Filename, False)
                End If
                If template.Year2 And Year = 2 And Not (r.Mg.VRTYear2.TotalProduct = 0) Then
                    mapName.MapExtents = mapDisplay.AddVRTMap(r.Mg.VRTYear2.Filename, False)
                End If
                If template.Year3 And Year = 3 And Not (r.Mg.VRTYear3.TotalProduct = 0) Then
                    mapName.MapExtents = mapDisplay.AddVRTMap(r.Mg.VRTYear3.Filename, False)
                End If
                If template.Year4 And Year = 4 And Not (r.Mg.VRTYear4.TotalProduct = 0) Then
                    mapName.MapExtents = mapDisplay.AddVRTMap(r.Mg.VRTYear4.Filename, False)
                End If
            End If

            If nutrient = "pH" Then
                mapDisplay.AddBoundaryMap(r.FieldBoundaryFilename, -1, "WorkingBoundary", Nothing, True)

                If template.Year1 And Year = 1 And Not (r.pH.VRTYear1.TotalProduct = 0) Then
                    mapName.MapExtents = mapDisplay.AddVRTMap(r.pH.VRTYear1.Filename, False)
                End If
                If template.Year2 And Year = 2 And Not (r.pH.VRTYear2.TotalProduct = 0) Then
                    mapName.MapExtents = mapDisplay.AddVRTMap(r.pH.VRTYear2.Filename, False)
                End If
                If template.Year3 And Year = 3 And Not (r.pH.VRTYear3.TotalProduct = 0) Then
                    mapName.MapExtents = mapDisplay.AddVRTMap(r.pH.VRTYear3.Filename, False)
                End If
                If template.Year4 And Year = 4 And Not (r.pH.VRTYear4.TotalProduct = 0) Then
                    mapName.MapExtents = mapDisplay.AddVRTMap(r.pH.VRTYear4.Filename, False)
                End If
            End If

            mapFieldNames.Add(mapName)
        Next

        If 1 Then
            'Zoom to Farm
            mapDisplay.ZoomToExtents(mapDisplay.GetExtents)


            'Transfer current map to bitmap
            mapDisplay.Map.DrawToBitmap(NutrientMapBmp, New Rectangle(0, 0, mapDisplay.Map.Width, mapDisplay.Map.Height))
            Dim gr As Graphics = Graphics.FromImage(NutrientMapBmp)
            If template.DisplayPPMOnMaps Then
            End If

            If template.DisplayIndexOnMaps Then
            End If

            ' No transparency step is applied to combined maps, so the background stays as
            ' rendered whatever the map provider.
            NutrientMapBmp.Save(FileHelper.TempFolder + "combinedvrt_" & nutrient & "_" & Year.ToString & ".png")
            gr.Dispose()
        End If
    End Sub

#End Region

End Class
