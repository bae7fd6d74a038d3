Imports Alriria

''' <summary>
''' Holds the point plan being built as shared state, so only one plan exists at a time. Every Build
''' routine replaces NewPointJobPoints.
''' </summary>
Public Class NewPointJob
   Public Shared CurrentPointMode As NewPointMode
   Public Shared CurrentPointEditMode As PointEditMode
   Public Shared NewPointJobPoints As New List(Of SamplePointLatLng)
   Public Shared RotatedGridSize As Double
   Public Shared RotatedPoint1 As New GMap.NET.PointLatLng
   Public Shared RotatedPoint2 As New GMap.NET.PointLatLng
   Public Shared RotatedGridHeading As Double
   Public Shared IncludeCoreSample As Boolean = False
   Public Shared MinimumCoreSample As Int16 = 50
   Public Shared BoundaryGridMinX As Double
   Public Shared BoundaryGridMinY As Double
   Public Shared BoundaryGridMaxX As Double
   Public Shared BoundaryGridMaxY As Double
   Public Shared pwxmlBoundary As New Alriria.Libraries.PWXML.Win32.PWXML
   Public Shared CancelCustomer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO
   Public Shared CancelJob As Alriria.BlackBoxAPI.Client.Model.JobDTO

   ' -------------------------------------------------------------------------------------------------
   ' TemporaryPointJob()
   '
   ' purpose:
   ' -------------------------------------------------------------------------------------------------
   Public Shared Sub TemporaryPointJob(ByVal customer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO, ByVal samplejob As Alriria.BlackBoxAPI.Client.Model.JobDTO)
      ' Kept so CancelTemporaryPointJob can delete this job later.
      CancelCustomer = customer
      CancelJob = samplejob
   End Sub

   ' -------------------------------------------------------------------------------------------------
   ' CancelTemporaryPointJob()
   '
   ' purpose:
   ' -------------------------------------------------------------------------------------------------
   Public Shared Sub CancelTemporaryPointJob()
      If CancelCustomer IsNot Nothing Then
         If CancelJob IsNot Nothing Then
            ' The job is deleted only when both the customer and the job are set.
            JobHandler.DeleteJob(CancelCustomer, CancelJob)
         End If

      End If

      ' Cleared either way, so a second cancel does nothing.
      CancelCustomer = Nothing
      CancelJob = Nothing
   End Sub

   ' -------------------------------------------------------------------------------------------------
   ' ClearNewPointJobPoints()
   '
   ' purpose:
   ' -------------------------------------------------------------------------------------------------
   Public Shared Sub ClearNewPointJobPoints()
      NewPointJobPoints.Clear()
   End Sub

   ' -------------------------------------------------------------------------------------------------
   ' AddNewPointJobPoint()
   '
   ' purpose:
   ' -------------------------------------------------------------------------------------------------
   Public Shared Sub AddNewPointJobPoint(X As Double, Y As Double, text As String)
      NewPointJobPoints.Add(New SamplePointLatLng(X, Y, text))
   End Sub


   ' -------------------------------------------------------------------------------------------------
   ' ReadBoundary()
   '
   ' purpose:
   ' -------------------------------------------------------------------------------------------------
   Private Shared Function ReadBoundary(selectedmap As Alriria.BlackBoxAPI.Client.Model.MapDTO) As Alriria.Libraries.PWXML.Win32.PWXML
      ' Returns Nothing when there is no file list, no name ending in ".xml", or the file does not
      ' load. EndsWith is case-sensitive here.
      Dim filenameList As List(Of String) = APIFileIO.GetFilenamesForMap(selectedmap)

      If filenameList Is Nothing Then
         Return Nothing
      End If
      Dim xmlFile As String = filenameList.Find(Function(filename) filename.EndsWith(".xml"))
      If xmlFile Is Nothing Then
         Return Nothing
      End If

      Dim myXML As New Alriria.Libraries.PWXML.Win32.PWXML
      If Not myXML.LoadXMLFile(xmlFile) Then
         Return Nothing
      End If

      myXML.ReadWholeJob()
         ' This also sets the shared BoundaryGrid extents that the Build routines loop over.
         CalculateBoundaryExtents(myXML)

         Return myXML
   End Function

   ''' <summary>
   ''' Converts each boundary point to map grid coordinates and keeps the min and max X and Y. With
   ''' no points, the extents keep their earlier values.
   ''' </summary>
   Private Shared Sub CalculateBoundaryExtents(boundaryXML As Alriria.Libraries.PWXML.Win32.PWXML)

      Dim firstPass As Boolean = True

      ' Loop through every point in the boundary polyline and find its extent
      For i As Long = 0 To boundaryXML.PWXMLPointCount - 1
         Dim point As Alriria.Libraries.PWXML.Win32.PWXMLPointType
         point = boundaryXML.PWXMLPoints(i)

         GPSHelper.ConvertGPSToMap(point.Longitude, point.Latitude, point.GridX, point.GridY)

         If firstPass Then
            ' The first point seeds both min and max, so no sentinel value is needed.
            BoundaryGridMinX = point.GridX
            BoundaryGridMinY = point.GridY
            BoundaryGridMaxX = point.GridX
            BoundaryGridMaxY = point.GridY

            firstPass = False
         Else
            BoundaryGridMinX = Math.Min(point.GridX, BoundaryGridMinX)
            BoundaryGridMinY = Math.Min(point.GridY, BoundaryGridMinY)

            BoundaryGridMaxX = Math.Max(point.GridX, BoundaryGridMaxX)
            BoundaryGridMaxY = Math.Max(point.GridY, BoundaryGridMaxY)
         End If
      Next

   End Sub

   ' -------------------------------------------------------------------------------------------------
   ' BuildNormalGrid()
   '
   ' purpose: This routine will add new points in a regular grid pattern to the current NewPointJobPoints list
   '          that exist within the supplied boundary.  All points will use the supplied GridSize to determine the
   '          spacing for the grid.
   '
   ' Inputs
   '   GridSize - the spacing to use in the X and Y directions to place new sample site points
   '   boundaryMap  - contains the sampling boundary to ensure only points within the boundary are added
   ' -------------------------------------------------------------------------------------------------
   Public Shared Sub BuildNormalGrid(GridSize As Double, boundaryMap As Alriria.BlackBoxAPI.Client.Model.MapDTO)
      Dim x, y As Double
      Dim pointnumber As Int16 = 1
      Dim lat, lon As Double
      ' The list is cleared before the boundary is read, so a missing boundary leaves an empty
      ' plan.
      ClearNewPointJobPoints()
      Dim boundaryXML = ReadBoundary(boundaryMap)
      If boundaryXML Is Nothing Then
         Return
      End If

      ' Loop through the boundary extents defined by the BoundaryGrid values stepping through by GridSize until we exceed the extents
      For x = BoundaryGridMinX - (GridSize / 2) To BoundaryGridMaxX + (GridSize / 2) Step GridSize
         For y = BoundaryGridMinY - (GridSize / 2) To BoundaryGridMaxY + (GridSize / 2) Step GridSize
            ' Convert the x,y value to lat,lon
            GPSHelper.ConvertMapToGPS(x, y, lat, lon)

            ' Now check the new lat,lon point is within the boundary
            If boundaryXML.InBoundaryByLatLng(lat, lon) Then
               ' It is so add the point to our list
               AddNewPointJobPoint(lat, lon, pointnumber.ToString)
               pointnumber += 1
            End If
         Next
      Next

   End Sub

   ' -------------------------------------------------------------------------------------------------
   ' BuildHorizontalShuffleGrid()
   '
   ' purpose: This routine will add new points in a zigzag pattern horizontally along the current NewPointJobPoints list
   '          that exist within the supplied boundary.
   '
   ' Inputs
   '   GridSize - the spacing to use for linear points placed along the zigzag path
   '   boundaryMap  - contains the sampling boundary to ensure only points within the boundary are added
   ' -------------------------------------------------------------------------------------------------
   Public Shared Sub BuildHorizontalShuffleGrid(GridSize As Double, boundaryMap As Alriria.BlackBoxAPI.Client.Model.MapDTO)
      Dim x, y As Double
      Dim pointnumber As Int16 = 1
      Dim lat, lon As Double

      Dim startofline As Boolean = False

      ClearNewPointJobPoints()
      Dim Beg_X, Beg_Y As Double
      Dim boundaryXML = ReadBoundary(boundaryMap)
      If boundaryXML Is Nothing Then
         Return
      End If

      ' Loop through the boundary extents defined by the BoundaryGrid values stepping through by GridSize until we exceed the extents
      For y = BoundaryGridMinY - (GridSize / 2) To BoundaryGridMaxY + (GridSize / 2) Step GridSize
         For x = BoundaryGridMinX To BoundaryGridMaxX Step 5
            ' Convert the x,y value to lat,lon
            GPSHelper.ConvertMapToGPS(x, y, lat, lon)

            ' Now check the new lat,lon point is within the boundary
            If boundaryXML.InBoundaryByLatLng(lat, lon) Then
               If Not startofline Then
                  startofline = True
                  ' A run starts at the first 5-unit sample found inside. It ends at the first
                  ' sample found outside, so its length can include up to 5 units past the edge.
                  Beg_Y = y
                  Beg_X = x
               End If

            Else
               If startofline Then
                  startofline = False
                  ' It is so add the point to our list
                  Dim endofline_y As Double = y
                  Dim endofline_x As Double = x

                  Dim distance As Double = GPSHelper.CalcMapDistance(Beg_X, Beg_Y, endofline_x, endofline_y)
                  ' Points are spread evenly over the run rather than at exactly GridSize.
                  ' Math.Round uses banker's rounding, so 2.5 gives 2. For example, a 95 long run
                  ' with GridSize 30 gives 3 points, spaced 31.67 apart, at 15.8, 47.5 and 79.2
                  ' from its start.
                  Dim numberpoints As Int16 = Math.Round(distance / GridSize)
                  Dim spacing As Double = (distance / numberpoints)

                  For testpoint As Double = Beg_X + (spacing / 2) To endofline_x Step spacing
                     GPSHelper.ConvertMapToGPS(testpoint, Beg_Y, lat, lon)
                     AddNewPointJobPoint(lat, lon, pointnumber.ToString)
                     pointnumber += 1
                  Next
               End If
            End If
         Next
         ' After the For loop, x holds the first value past BoundaryGridMaxX, so a run still
         ' inside at row end is closed there.
         If startofline Then
            startofline = False
            ' It is so add the point to our list
            Dim endofline_y As Double = y
            Dim endofline_x As Double = x

            Dim distance As Double = GPSHelper.CalcMapDistance(Beg_X, Beg_Y, endofline_x, endofline_y)
            Dim numberpoints As Int16 = Math.Round(distance / GridSize)
            Dim spacing As Double = (distance / numberpoints)

            For testpoint = Beg_X + (spacing / 2) To endofline_x Step spacing
               GPSHelper.ConvertMapToGPS(testpoint, Beg_Y, lat, lon)
               AddNewPointJobPoint(lat, lon, pointnumber.ToString)
               pointnumber += 1
            Next
         End If
         ' Runs never carry over from one row to the next.
         startofline = False
      Next
   End Sub

   ' -------------------------------------------------------------------------------------------------
   ' BuildVerticalShuffleGrid()
   '
   ' purpose: This routine will add new points in a zigzag pattern vertically along the current NewPointJobPoints list
   '          that exist within the supplied boundary.
   '
   ' Inputs
   '   GridSize - the spacing to use for linear points placed along the zigzag path
   '   boundaryMap  - contains the sampling boundary to ensure only points within the boundary are added
   ' -------------------------------------------------------------------------------------------------
   Public Shared Sub BuildVerticalShuffleGrid(GridSize As Double, boundaryMap As Alriria.BlackBoxAPI.Client.Model.MapDTO)
      Dim x, y As Double
      Dim pointnumber As Int16 = 1
      Dim lat, lon As Double

      Dim startofline As Boolean = False
      ClearNewPointJobPoints()
      Dim Beg_X, Beg_Y As Double
      Dim boundaryXML = ReadBoundary(boundaryMap)
      If boundaryXML Is Nothing Then
         Return
      End If

      ' Loop through the boundary extents defined by the BoundaryGrid values stepping through by GridSize until we exceed the extents
      For x = BoundaryGridMinX - (GridSize / 2) To BoundaryGridMaxX + (GridSize / 2) Step GridSize
         For y = BoundaryGridMinY To BoundaryGridMaxY Step 5
            ' Convert the x,y value to lat,lon
            GPSHelper.ConvertMapToGPS(x, y, lat, lon)

            ' Now check the new lat,lon point is within the boundary
            If boundaryXML.InBoundaryByLatLng(lat, lon) Then
               If Not startofline Then
                  startofline = True
                  Beg_Y = y
                  Beg_X = x
               End If

            Else
               If startofline Then
                  startofline = False
                  ' It is so add the point to our list
                  Dim endofline_y As Double = y
                  Dim endofline_x As Double = x

                  Dim distance As Double = GPSHelper.CalcMapDistance(Beg_X, Beg_Y, endofline_x, endofline_y)
                  Dim numberpoints As Int16 = Math.Round(distance / GridSize)
                  Dim spacing As Double = (distance / numberpoints)

                  ' Points go down the column at Beg_X, so only y changes between them.
                  For testpoint = Beg_Y + (spacing / 2) To endofline_y Step spacing
                     GPSHelper.ConvertMapToGPS(Beg_X, testpoint, lat, lon)
                     AddNewPointJobPoint(lat, lon, pointnumber.ToString)
                     pointnumber += 1
                  Next
               End If
            End If
         Next
         If startofline Then
            startofline = False
            ' It is so add the point to our list
            Dim endofline_y As Double = y
            Dim endofline_x As Double = x

            Dim distance As Double = GPSHelper.CalcMapDistance(Beg_X, Beg_Y, endofline_x, endofline_y)
            Dim numberpoints As Int16 = Math.Round(distance / GridSize)
            Dim spacing As Double = (distance / numberpoints)

            For testpoint = Beg_Y + (spacing / 2) To endofline_y Step spacing
               GPSHelper.ConvertMapToGPS(Beg_X, testpoint, lat, lon)
               AddNewPointJobPoint(lat, lon, pointnumber.ToString)
               pointnumber += 1
            Next
         End If
         startofline = False
      Next
   End Sub
   ' -------------------------------------------------------------------------------------------------
   ' BuildHorizontalAlternatingGrid()
   '
   ' purpose: This routine will add new points in a S pattern horizontally along the points in the current NewPointJobPoints list
   '          that exist within the supplied boundary.
   '
   ' Inputs
   '   GridSize - the spacing to use for linear points placed along the zigzag path
   '   boundaryMap  - contains the sampling boundary to ensure only points within the boundary are added
   ' -------------------------------------------------------------------------------------------------
   Public Shared Sub BuildHorizontalAlternatingGrid(GridSize As Double, boundaryMap As Alriria.BlackBoxAPI.Client.Model.MapDTO)
      Dim x, y As Double
      Dim pointnumber As Int16 = 1
      Dim lat, lon As Double
      Dim startofline As Boolean = False
      Dim Beg_X, Beg_Y As Double
      Dim inc As Int16

      Dim linecount As Integer = 0

      ClearNewPointJobPoints()
      Dim boundaryXML = ReadBoundary(boundaryMap)
      If boundaryXML Is Nothing Then
         Return
      End If

      ' Loop through the boundary extents defined by the BoundaryGrid values stepping through by GridSize until we exceed the extents
         For y = BoundaryGridMinY - (GridSize / 2) To BoundaryGridMaxY + (GridSize / 2) Step GridSize
            Dim XFrom As Double
            Dim XTo As Double

            ' Rows alternate direction so the numbering snakes back and forth. Row 0 runs from max
            ' X to min X, and odd rows run from min X to max X.
            If linecount Mod 2 > 0 Then
               XFrom = BoundaryGridMinX
               XTo = BoundaryGridMaxX
               inc = +5
            Else
               XFrom = BoundaryGridMaxX
               XTo = BoundaryGridMinX
               inc = -5
            End If
            For x = XFrom To XTo Step inc
               ' Convert the x,y value to lat,lon
               GPSHelper.ConvertMapToGPS(x, y, lat, lon)

               ' Now check the new lat,lon point is within the boundary
               If boundaryXML.InBoundaryByLatLng(lat, lon) Then
                  If Not startofline Then
                     startofline = True
                     Beg_Y = y
                     Beg_X = x
                  End If

               Else
                  If startofline Then
                     startofline = False
                     ' It is so add the point to our list
                     Dim endofline_y As Double = y
                     Dim endofline_x As Double = x

                     Dim distance As Double = GPSHelper.CalcMapDistance(Beg_X, Beg_Y, endofline_x, endofline_y)
                     Dim numberpoints As Int16 = Math.Round(distance / GridSize)
                     Dim spacing As Double = (distance / numberpoints)


                     If linecount Mod 2 > 0 Then
                        For testpoint = Beg_X + (spacing / 2) To endofline_x Step spacing
                           GPSHelper.ConvertMapToGPS(testpoint, Beg_Y, lat, lon)
                           AddNewPointJobPoint(lat, lon, pointnumber.ToString)
                           pointnumber += 1
                        Next
                     Else
                        ' On reverse rows Beg_X is greater than endofline_x, so the points step by
                        ' negative spacing.
                        For testpoint = Beg_X - (spacing / 2) To endofline_x Step spacing * -1
                           GPSHelper.ConvertMapToGPS(testpoint, Beg_Y, lat, lon)
                           AddNewPointJobPoint(lat, lon, pointnumber.ToString)
                           pointnumber += 1
                        Next

                     End If

                  End If
               End If
            Next
            If startofline Then
               startofline = False
               ' It is so add the point to our list
               Dim endofline_y As Double = y
               Dim endofline_x As Double = x

               Dim distance As Double = GPSHelper.CalcMapDistance(Beg_X, Beg_Y, endofline_x, endofline_y)
               Dim numberpoints As Int16 = Math.Round(distance / GridSize)
               Dim spacing As Double = (distance / numberpoints)
               ' The open run on a reverse row ends below BoundaryGridMinX, so spacing is negated
               ' to step from Beg_X down to it.
               If inc < 0 Then
                  spacing = spacing * -1
               End If


               For testpoint = Beg_X + (spacing / 2) To endofline_x Step spacing
                  GPSHelper.ConvertMapToGPS(testpoint, Beg_Y, lat, lon)
                  AddNewPointJobPoint(lat, lon, pointnumber.ToString)
                  pointnumber += 1
               Next
            End If
            startofline = False
            linecount += 1
         Next
   End Sub

   ' -------------------------------------------------------------------------------------------------
   ' BuildRotatedGrid()
   '
   ' purpose: This routine will add new points in a regular grid pattern based on the rotated grid angle defined by the 2 clicked points with the supplied boundary.
   '
   ' Inputs
   ' -------------------------------------------------------------------------------------------------
   Public Shared Sub BuildRotatedGrid()
      Dim pointnumber As Int16 = 1
      Dim lat, lon As Double

      Dim RotPt1, RotPt2 As New DoublePoint
      Dim xx, yy As Double
      ' start point of rotated grid
      GPSHelper.ConvertGPSToMap(RotatedPoint1.Lng, RotatedPoint1.Lat, RotPt1.X, RotPt1.Y)
      ' end point of rotated grid
      GPSHelper.ConvertGPSToMap(RotatedPoint2.Lng, RotatedPoint2.Lat, RotPt2.X, RotPt2.Y)

      ClearNewPointJobPoints()

      ' DEFINE NEW STARTPOINT AS HALF BOUNDARY WIDTH AWAY FROM ORGINAL STARTPOINT PERPENDIC AC LINE
      ' ACROSS 90 DEGREES RIGHT
      RotatedGridHeading = GPSHelper.CalcHeading(RotPt1.X, RotPt1.Y, RotPt2.X, RotPt2.Y)

      ' Both ends are pushed 1000 map units outward along the heading so rows run past the two
      ' clicked points. abtot is then the clicked length plus 2000.
      GPSHelper.CalcOffsetPosition(RotPt1.X, RotPt1.Y, RotPt1.X, RotPt1.Y, GPSHelper.CorrectAngle(RotatedGridHeading - 180), 1000.00)

      GPSHelper.CalcOffsetPosition(RotPt2.X, RotPt2.Y, RotPt2.X, RotPt2.Y, RotatedGridHeading, 1000.00)


      Dim abtot As Double = GPSHelper.CalcMapDistance(RotPt1.X, RotPt1.Y, RotPt2.X, RotPt2.Y)


      ' THEN STEP RIGHT WITH DIRECTION TO BOUNDARY TESTING AND PLACING THE POINTS
      Dim offset As Int16 = 0
      Dim PointOutsideBoundary As Boolean
      Do
         PointOutsideBoundary = True

         If (offset = 0) Then
            xx = RotPt1.X
            yy = RotPt1.Y
         Else
            ' A row with no point inside the boundary ends this side, so boundary parts lying
            ' beyond an empty row are never reached.
            GPSHelper.CalcOffsetPosition(RotPt1.X, RotPt1.Y, xx, yy, GPSHelper.CorrectAngle(RotatedGridHeading + 90), RotatedGridSize * offset)
         End If

         For ax As Double = 0 To abtot Step RotatedGridSize
            Dim lx, ly As Double
            GPSHelper.CalcOffsetPosition(xx, yy, lx, ly, RotatedGridHeading, ax)
            ' InPoly tests map grid coordinates against pwxmlBoundary, so InitialiseRotatedGrid
            ' must have loaded that boundary first.
            If pwxmlBoundary.InPoly(lx, ly) Then
               GPSHelper.ConvertMapToGPS(lx, ly, lat, lon)
               AddNewPointJobPoint(lat, lon, pointnumber.ToString)
               pointnumber += 1
               ' This row has points inside the boundary so our loop isn't stopped.
               PointOutsideBoundary = False
            End If
         Next

         offset += 1
      Loop While Not PointOutsideBoundary

      ' The left side starts at offset 1 because the first loop already placed the row through the
      ' start point.
      offset = 1
      Do
         PointOutsideBoundary = True

         If (offset = 0) Then
            xx = RotPt1.X
            yy = RotPt1.Y
         Else
            GPSHelper.CalcOffsetPosition(RotPt1.X, RotPt1.Y, xx, yy, GPSHelper.CorrectAngle(RotatedGridHeading - 90), RotatedGridSize * offset)
         End If

         For ax As Double = 0 To abtot Step RotatedGridSize
            Dim lx, ly As Double
            GPSHelper.CalcOffsetPosition(xx, yy, lx, ly, RotatedGridHeading, ax)
            If pwxmlBoundary.InPoly(lx, ly) Then
               GPSHelper.ConvertMapToGPS(lx, ly, lat, lon)
               AddNewPointJobPoint(lat, lon, pointnumber.ToString)
               pointnumber += 1
               ' This row has points inside the boundary so our loop isn't stopped.
               PointOutsideBoundary = False
            End If
         Next

         offset += 1
      Loop While Not PointOutsideBoundary
   End Sub

   ' -------------------------------------------------------------------------------------------------
   ' BuildXMLForViewing()
   '
   ' purpose: Builds a PWXML object based on current NewPointJobPoints
   ' -------------------------------------------------------------------------------------------------
   Public Shared Function BuildXMLForViewing() As Alriria.Libraries.PWXML.Win32.PWXML
      Dim newXML As New Alriria.Libraries.PWXML.Win32.PWXML
      newXML.PWXMLHeader.OptypeId = OperationType.SOIL_SAMPLES
      newXML.PWXMLHeader.OpTypeName = "PointJob"
      newXML.PWXMLHeader.OpSubtypeId = -1
      newXML.PWXMLHeader.JobSizeHa = 0
      newXML.PWXMLHeader.JobLengthM = 0
      newXML.PWXMLHeader.StartOfJob = newXML.ConvertDateToISODateandTime(Now)
      newXML.PWXMLHeader.EndOfJob = newXML.ConvertDateToISODateandTime(Now)
      newXML.PWXMLHeader.Units = 1

      ' Points are written in list order, and each point's text becomes its sample id.
      For Each point As SamplePointLatLng In NewPointJobPoints
         Dim X, Y As Double
         GPSHelper.ConvertGPSToMap(point.Lng, point.Lat, X, Y)
         newXML.AddPointToJob(point.Lng, point.Lat, 0, X, Y, 0.0, 0.0, 0.0, point.SampleId)
      Next

      Return newXML
   End Function

   ' -------------------------------------------------------------------------------------------------
   ' CreateSamplePlanFromZoneXML()
   '
   ' purpose: Creates a new sample plan based on the zone map in zonemapfilename
   ' -------------------------------------------------------------------------------------------------
   Public Shared Function CreateSamplePlanFromZoneXML(ByVal Customer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO, ByVal Farm As Alriria.BlackBoxAPI.Client.Model.FarmDTO, ByVal Field As Alriria.BlackBoxAPI.Client.Model.FieldDTO, zonemapfilename As String, zoneMap As Alriria.BlackBoxAPI.Client.Model.MapDTO) As Alriria.BlackBoxAPI.Client.Model.JobDTO
      Dim myXML As New Alriria.Libraries.PWXML.Win32.PWXML ' File
      ' The same file is loaded twice. myXML is turned into sample points, while polyXML keeps the
      ' zone polygons for WhichZoneAmIIn.
      Dim polyXML As New Alriria.Libraries.PWXML.Win32.PWXML ' Boundary polygon
      Dim associations As List(Of Alriria.BlackBoxAPI.Client.Model.NewAssociationDTO)
      Dim zoneassociation As Alriria.BlackBoxAPI.Client.Model.NewAssociationDTO

      ' Returns Nothing if either load fails, and nothing is uploaded.
      If Not myXML.LoadXMLFile(zonemapfilename) Then
         Return Nothing
      End If

      If Not polyXML.LoadXMLFile(zonemapfilename) Then
         Return Nothing
      End If

      myXML.ReadWholeJob()

      ' Convert gridcells to points
      myXML.ConvertThisZoneMapToSamplePlan("PointJob")

      polyXML.ReadWholeJob()

      'Decide SampleId
      For I As Long = 0 To myXML.PWXMLPointCount - 1
         ' Sample ids are 1-based and follow point order, matching SampleText below.
         myXML.PWXMLPoints(I).Text = I + 1
      Next

      ' Generate Sample points
      Dim samplePoints As New List(Of SamplePointLatLng)
      For I As Long = 0 To myXML.PWXMLPointCount - 1
         Dim point As Alriria.Libraries.PWXML.Win32.PWXMLPointType = myXML.PWXMLPoints(I)
         Dim SampleText As String = (I + 1).ToString()
         samplePoints.Add(New SamplePointLatLng(point.Longitude, point.Latitude, SampleText))

         'Prossesing of corsamples
         If IncludeCoreSample Then
            Dim coresamplePoints As New List(Of Alriria.Libraries.CoreSamples.GeoPoint)
            Dim w As Object = polyXML.WhichZoneAmIIn(point.Longitude, point.Latitude)
            ' -1 means the point lies in no zone, so it gets no core samples.
            If w <> -1 Then
               ' Convert boundary points to grid
               For Each p As Alriria.Libraries.PWXML.Win32.PWXMLPointType In polyXML.PWXMLPolyLine(w).Points
                  ' Vertices with a zero longitude or latitude are left out of the zone outline.
                  If p.Longitude <> 0 AndAlso p.Latitude <> 0 Then
                     GPSHelper.ConvertGPSToMap(p.Longitude, p.Latitude, p.GridX, p.GridY)
                     coresamplePoints.Add(New Alriria.Libraries.CoreSamples.GeoPoint(p.GridX, p.GridY))
                  End If
               Next

               ' Generate coresamples
               Dim coreSamples As List(Of Alriria.Libraries.CoreSamples.GeoPoint) = Alriria.Libraries.CoreSamples.CoreSampling.createZoneCoreSamples(coresamplePoints, MinimumCoreSample, RotatedGridHeading)
               For Each sample As Alriria.Libraries.CoreSamples.GeoPoint In coreSamples
                  Dim Lon As Double
                  Dim Lat As Double
                  GPSHelper.ConvertMapToGPS(sample.getX, sample.getY, Lon, Lat)
                  ' Add Corsample to point
                  samplePoints.Last.CoreSamples.Add(New SampleCoreSampleLatLng(Lon, Lat))
               Next
            End If
         End If
      Next

      ' Fill associations with MapId
      associations = New List(Of Alriria.BlackBoxAPI.Client.Model.NewAssociationDTO)

      ' Links the new sample job to the zone map it came from.
      zoneassociation = New Alriria.BlackBoxAPI.Client.Model.NewAssociationDTO(Alriria.BlackBoxAPI.Client.Model.NewAssociationDTO.AssociationTypeEnum.Map, zoneMap.Id)
      associations.Add(zoneassociation)

      ' Create and upload sample plan based on zone map
      Return JobBuilder.UploadSampleJob(Customer, Farm, Field, samplePoints, "From Zone Map", associations, Nothing)
   End Function
   ' -------------------------------------------------------------------------------------------------
   ' Get  InitialiseRotatedGrid()
   '
   ' purpose: Sets up the coordinates for the static polyfile so in later call use InBoundary instead of 
   '          InBoundaryByLatLon                
   '  -------------------------------------------------------------------------------------------------
   Public Shared Sub InitialiseRotatedGrid()
      Dim SelectedCustomer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
      Dim SelectedField As Alriria.BlackBoxAPI.Client.Model.FieldDTO = CustomerStoreAPI.GetState.selectedField
      Dim boundaryFilename As String = MapHandler.GetLatestBoundaryFilenameWithPathForField(SelectedCustomer, SelectedField, Alriria.BlackBoxAPI.Client.Model.MapDTO.MapTypeEnum.Boundary)
      If boundaryFilename IsNot Nothing Then

         ' If there is no boundary file or it fails to load, pwxmlBoundary keeps whatever it held
         ' before.
         If pwxmlBoundary.LoadXMLFile(boundaryFilename) Then
            pwxmlBoundary.ReadWholeJob()
            ' BuildRotatedGrid tests its grid positions against the boundary in map coordinates.
            For i As Long = 0 To pwxmlBoundary.PWXMLPointCount - 1
               GPSHelper.ConvertGPSToMap(pwxmlBoundary.PWXMLPoints(i).Longitude, pwxmlBoundary.PWXMLPoints(i).Latitude, pwxmlBoundary.PWXMLPoints(i).GridX, pwxmlBoundary.PWXMLPoints(i).GridY)
            Next
         End If
      End If
   End Sub


   ' -------------------------------------------------------------------------------------------------
   ' InBoundary()
   '
   ' purpose: This is a fast inboundary calculatior is working withi InitialiseRotatedGrid()  
   '  -------------------------------------------------------------------------------------------------
   Public Shared Function InBoundary(longitude As Double, latitude As Double) As Boolean
      ' Uses the boundary loaded by InitialiseRotatedGrid.
      Return pwxmlBoundary.InBoundaryByLatLng(longitude, latitude)
   End Function
End Class
