' Builds a square grid turned to the heading from one GPS point to another, cuts it to a field
' outline, and merges the pieces into zone polygons that are written back as a zone map. BuildGrid
' converts both points and the boundary bounds to map coordinates, fills the shared squares list
' row by row, and then calls ClipToBoundary for the selected field. ClipToBoundary reads squares,
' fills FinalSquares and PolysForMerging, and converts the surviving polygons from UTM back to
' latitude and longitude inside the zone-map document it returns. The lists are Shared, so each
' call replaces the previous results, and squares must be filled before ClipToBoundary runs.
Imports GMap.NET
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.PWXML.Win32

Public Class ZoneMapAsGrid
    ''' <summary>
    ''' Raw grid squares from the latest BuildGrid call, each tagged with its GridRef (X is the
    ''' column, Y is the row); ClipToBoundary reads them.
    ''' </summary>
    Public Shared squares As New List(Of SquarePoly)
    ''' <summary>
    ''' Clipped pieces that hold a sample point, plus merged polygons; only this list reaches the
    ''' returned zone map. Rebuilt on every ClipToBoundary call.
    ''' </summary>
    Public Shared FinalSquares As New List(Of ZonePolygon)
    ''' <summary>
    ''' Pieces with no usable sample point, waiting to be joined to a neighbour. Any that never
    ''' merge into FinalSquares are left out of the output.
    ''' </summary>
    Private Shared PolysForMerging As New List(Of ZonePolygon)
    ''' <summary>
    ''' Receives the zone map produced by the clipping step at the end of BuildGrid.
    ''' </summary>
    Private Shared finalZoneXML As New PWXML


    ''' <summary>
    ''' Manual run: loads a boundary document from local storage, builds a grid with 100-unit
    ''' squares from two fixed points, clips it, and writes the result to the temp folder. BuildGrid
    ''' already clips once against the selected field. The call below clips the same squares again,
    ''' this time against the loaded document.
    ''' </summary>
    Public Shared Sub Test()

        ' OK latest boundary
        Dim point1 As New PointLatLng(51.725613, -2.918651)
        ' NOK latest boundary
        Dim point2 As New PointLatLng(51.72857, -2.914177)

        Dim myPwxml2 = New Alriria.Libraries.PWXML.Win32.PWXML

        ' If the file does not load, nothing is built. ReadWholeJob must follow a successful load
        ' before the header bounds and points are usable.
        If myPwxml2.LoadXMLFile(FileHelper.LocalStorage & "Larkhill-LONGMEADOW-Boundary-20220922133201.xml") = True Then
            myPwxml2.ReadWholeJob()

            BuildGrid(point1, point2, myPwxml2, 100)


            ' The same document is passed as both outline and point job, so its points act as the
            ' clip outline and as the sample points. The returned object is myPwxml2 itself, with
            ' its points replaced by zones.
            Dim newzone = ClipToBoundary(myPwxml2, myPwxml2)
            newzone.WriteXMLDataToDisk(FileHelper.TempFolder & "newzonemap.xml", "Core", True, "WT3")


        End If
    End Sub

    ''' <summary>
    ''' Places the first square centred on point1, with its sides aligned to the heading from point1
    ''' to point2. It then grows rows outward on both sides of that square, and extends each row
    ''' along the heading and against it while squares keep landing in the padded boundary box.
    ''' Finally it clips the grid against the selected customer's field. gridSize is the side length
    ''' in whatever units CalcOffsetPosition uses. With gridSize 0, no squares are built and no
    ''' clipping happens.
    ''' </summary>
    Public Shared Sub BuildGrid(
        point1 As PointLatLng,
        point2 As PointLatLng,
        pwxmlBoundary As PWXML,
        gridSize As Double)
        Dim heading As Double = 0
        Dim distance As Double = 0

        ' Column and row of the square being built. The centre square is (0,0). X counts up along
        ' the heading and down against it. Y counts up for the first half of the rows and down for
        ' the second half.
        Dim gridRef As Point = New Point(0, 0)

        ' Get lat & lngs in terms of our map coordinates
        Dim sample1point1map As New DoublePoint
        Dim sample1point2map As New DoublePoint
        ' Longitude is passed before latitude. The map X and Y are written into the given
        ' variables.
        GPSHelper.ConvertGPSToMap(point1.Lng, point1.Lat, sample1point1map.X, sample1point1map.Y)
        GPSHelper.ConvertGPSToMap(point2.Lng, point2.Lat, sample1point2map.X, sample1point2map.Y)

        ' Then get the boundary of the field
        Dim xminMap, yminMap, xmaxMap, ymaxMap As Double
        ' The header's minimum and maximum corners give the field's extent in map space. They are
        ' used only to build the acceptance box below; the clipping uses a different document.
        GPSHelper.ConvertGPSToMap(pwxmlBoundary.PWXMLHeader.MinX, pwxmlBoundary.PWXMLHeader.MinY, xminMap, yminMap)
        GPSHelper.ConvertGPSToMap(pwxmlBoundary.PWXMLHeader.MaxX, pwxmlBoundary.PWXMLHeader.MaxY, xmaxMap, ymaxMap)

        ' Get a bounding box around it
        Dim boundaryBox1 As Double, boundaryBox2 As Double, boundaryBox3 As Double, boundaryBox4 As Double
        ' Pads the extent by a fixed 100 on every side, independent of gridSize: the minimum
        ' corner moves at 270 and then 180, and the maximum corner at 90 and then 0. The box tests
        ' below treat boundaryBox1/2 as the lower X/Y limits and boundaryBox3/4 as the upper
        ' limits.
        GPSHelper.CalcOffsetPosition(xminMap, yminMap, boundaryBox1, boundaryBox2, 270, 100)
        ' Input and output are the same variables, so this second move continues from where the
        ' first one ended.
        GPSHelper.CalcOffsetPosition(boundaryBox1, boundaryBox2, boundaryBox1, boundaryBox2, 180, 100)
        GPSHelper.CalcOffsetPosition(xmaxMap, ymaxMap, boundaryBox3, boundaryBox4, 90, 100)
        GPSHelper.CalcOffsetPosition(boundaryBox3, boundaryBox4, boundaryBox3, boundaryBox4, 0, 100)

        ' Start fresh list
        squares = New List(Of SquarePoly)

        ' Get the heading between the two points
        heading = GPSHelper.CalcHeading(sample1point1map.X, sample1point1map.Y, sample1point2map.X, sample1point2map.Y)

        ' Get the grid size - Hopefully in metres!!!!!!!
        distance = gridSize

        ' Build grid
        If distance <> 0 Then
            ' Put in a square based around the midway point between the two points
            Dim firstMidX, firstMidY As Double
            ' Worked example with gridSize 100: the midpoint is 50 ahead of point1 along the
            ' heading. Corner 1 is 50 to the side of that, corner 2 is 100 back, corner 3 is 100
            ' across, and corner 4 is 100 forward again. The square therefore spans 50 ahead, 50
            ' behind and 50 to each side of point1, so it is centred on point1. Edge 1–4 is the
            ' leading edge along the heading and edge 2–3 the trailing edge.
            GPSHelper.CalcOffsetPosition(sample1point1map.X, sample1point1map.Y, firstMidX, firstMidY, heading, distance / 2)

            ' Get its top left corner by going gridsize/2 metres to the left of the midway point
            Dim firstPoint1x, firstPoint1y As Double
            GPSHelper.CalcOffsetPosition(firstMidX, firstMidY, firstPoint1x, firstPoint1y, GPSHelper.CorrectAngle(heading + 90), distance / 2)

            ' Get its bl = tl + gridsize at heading + 180
            Dim firstPoint2x, firstPoint2y As Double
            GPSHelper.CalcOffsetPosition(firstPoint1x, firstPoint1y, firstPoint2x, firstPoint2y, GPSHelper.CorrectAngle(heading + 180), distance)

            ' Get br = tl + gridsize at heading
            Dim firstPoint3x, firstPoint3y As Double
            GPSHelper.CalcOffsetPosition(firstPoint2x, firstPoint2y, firstPoint3x, firstPoint3y, GPSHelper.CorrectAngle(heading + 270), distance)

            ' Get tr = tl + gridsize at heading + 90
            Dim firstPoint4x, firstPoint4y As Double
            GPSHelper.CalcOffsetPosition(firstPoint3x, firstPoint3y, firstPoint4x, firstPoint4y, heading, distance)

            ' Add the 4 points to the list of squares
            squares.Add(New SquarePoly(firstPoint1x, firstPoint1y, firstPoint2x, firstPoint2y, firstPoint3x, firstPoint3y, firstPoint4x, firstPoint4y))
            ' Point is a structure, so each square keeps its own copy of gridRef while the local
            ' keeps changing.
            squares(squares.Count - 1).GridRef = gridRef

            ' Keep track of each column in a row
            Dim col As Integer = 0

            ' Keep track of each row
            Dim row As Integer = 0

            ' Keeps track of whether we should carry on going left or right from the centre
            Dim goingleftrightloop As Boolean = True

            ' Did we find something within the extended boundary in this direction?
            Dim foundsomething As Boolean = False

            ' Keeps track of which square's corners to base the next square off
            Dim square As Long = 0

            ' Keeps track of whether we have started on the other half of the grid from the centre
            Dim secondhalf As Boolean = False

            ' Keeps track of whether we should repeat the left/right part
            Dim doleftright As Boolean = True

            ' Keeps track whether we should carry on with up/down part
            Dim doupdown As Boolean = True

            ' Start another loop to keep going up or down
            While True
                ' Row 0 uses the centre square as its base. Every other row first adds its own
                ' base square, which is not checked against the box.
                If row = 0 Then
                    ' Do left/right part
                    square = 0
                Else
                    ' Get the first point in the henceforth line
                    If secondhalf = False Then
                        ' Note that here we use the first square's corners so we're back to the middle square then going out left/right again
                        GPSHelper.CalcOffsetPosition(squares(0).point3.X, squares(0).point3.Y, firstPoint3x, firstPoint3y, GPSHelper.CorrectAngle(heading - 90), distance * row)
                        GPSHelper.CalcOffsetPosition(squares(0).point4.X, squares(0).point4.Y, firstPoint4x, firstPoint4y, GPSHelper.CorrectAngle(heading - 90), distance * row)
                        GPSHelper.CalcOffsetPosition(squares(0).point1.X, squares(0).point1.Y, firstPoint1x, firstPoint1y, GPSHelper.CorrectAngle(heading - 90), distance * row)
                        GPSHelper.CalcOffsetPosition(squares(0).point2.X, squares(0).point2.Y, firstPoint2x, firstPoint2y, GPSHelper.CorrectAngle(heading - 90), distance * row)
                        ' Row n of this half is the centre square moved n × gridSize at heading −
                        ' 90, measured from square 0 each time rather than chained from the
                        ' previous row. For example, row 3 with gridSize 100 lies 300 from the
                        ' centre.
                        gridRef.Y += 1
                        gridRef.X = 0
                        squares.Add(New SquarePoly(firstPoint1x, firstPoint1y, firstPoint2x, firstPoint2y, firstPoint3x, firstPoint3y, firstPoint4x, firstPoint4y))
                        squares(squares.Count - 1).GridRef = gridRef
                    Else
                        ' Note that here we use the first square's corners so we're back to the middle square then going out left/right again
                        GPSHelper.CalcOffsetPosition(squares(0).point1.X, squares(0).point1.Y, firstPoint1x, firstPoint1y, GPSHelper.CorrectAngle(heading + 90), distance * row)
                        GPSHelper.CalcOffsetPosition(squares(0).point2.X, squares(0).point2.Y, firstPoint2x, firstPoint2y, GPSHelper.CorrectAngle(heading + 90), distance * row)
                        GPSHelper.CalcOffsetPosition(squares(0).point3.X, squares(0).point3.Y, firstPoint3x, firstPoint3y, GPSHelper.CorrectAngle(heading + 90), distance * row)
                        GPSHelper.CalcOffsetPosition(squares(0).point4.X, squares(0).point4.Y, firstPoint4x, firstPoint4y, GPSHelper.CorrectAngle(heading + 90), distance * row)
                        ' The second half moves square 0 the opposite way (heading + 90) and
                        ' numbers its rows −1, −2 and so on.
                        gridRef.Y -= 1
                        gridRef.X = 0
                        squares.Add(New SquarePoly(firstPoint1x, firstPoint1y, firstPoint2x, firstPoint2y, firstPoint3x, firstPoint3y, firstPoint4x, firstPoint4y))
                        squares(squares.Count - 1).GridRef = gridRef
                    End If
                    ' Get square ref for this row - 0 or number of squares added (ie latest)
                    square = squares.Count - 1
                End If

                ' Add a new point either to the left (south) of the start or right (north) of the start

                ' Start another loop - to keep going left or right from the centre 
                col = 0
                goingleftrightloop = True
                ' Walks the row along the heading, adding one square per pass until the stop rule
                ' below fires.
                While goingleftrightloop
                    ' Once a direction is switched off, every later row of the same half skips it.
                    ' Both flags are switched back on only when the second half starts.
                    If doleftright = False Then
                        Exit While
                    End If

                    ' Get the next square corner location
                    If col = 0 Then
                        ' This is the first square in this row
                        GPSHelper.CalcOffsetPosition(squares(square).point4.X, squares(square).point4.Y, firstPoint4x, firstPoint4y, heading, distance)
                        GPSHelper.CalcOffsetPosition(squares(square).point1.X, squares(square).point1.Y, firstPoint1x, firstPoint1y, heading, distance)
                        firstPoint2x = squares(square).point1.X
                        firstPoint2y = squares(square).point1.Y
                        firstPoint3x = squares(square).point4.X
                        firstPoint3y = squares(square).point4.Y
                        gridRef.X = 1
                    Else
                        ' After the first step, the candidate is built from the last square in the
                        ' list, which is the most recently accepted one.
                        GPSHelper.CalcOffsetPosition(squares(squares.Count - 1).point4.X, squares(squares.Count - 1).point4.Y, firstPoint4x, firstPoint4y, heading, distance)
                        GPSHelper.CalcOffsetPosition(squares(squares.Count - 1).point1.X, squares(squares.Count - 1).point1.Y, firstPoint1x, firstPoint1y, heading, distance)
                        firstPoint2x = squares(squares.Count - 1).point1.X
                        firstPoint2y = squares(squares.Count - 1).point1.Y
                        firstPoint3x = squares(squares.Count - 1).point4.X
                        firstPoint3y = squares(squares.Count - 1).point4.Y
                        gridRef.X += 1
                    End If

                    ' Check that the resulting square intersects the extended boundary
                    If firstPoint1x > boundaryBox1 And firstPoint1x < boundaryBox3 And firstPoint1y > boundaryBox2 And firstPoint1y < boundaryBox4 Then
                        squares.Add(New SquarePoly(firstPoint1x, firstPoint1y, firstPoint2x, firstPoint2y, firstPoint3x, firstPoint3y, firstPoint4x, firstPoint4y))
                        squares(squares.Count - 1).GridRef = gridRef
                        foundsomething = True
                    ElseIf firstPoint2x > boundaryBox1 And firstPoint2x < boundaryBox3 And firstPoint2y > boundaryBox2 And firstPoint2y < boundaryBox4 Then
                        squares.Add(New SquarePoly(firstPoint1x, firstPoint1y, firstPoint2x, firstPoint2y, firstPoint3x, firstPoint3y, firstPoint4x, firstPoint4y))
                        squares(squares.Count - 1).GridRef = gridRef
                        foundsomething = True
                    ElseIf firstPoint3x > boundaryBox1 And firstPoint3x < boundaryBox3 And firstPoint3y > boundaryBox2 And firstPoint3y < boundaryBox4 Then
                        squares.Add(New SquarePoly(firstPoint1x, firstPoint1y, firstPoint2x, firstPoint2y, firstPoint3x, firstPoint3y, firstPoint4x, firstPoint4y))
                        squares(squares.Count - 1).GridRef = gridRef
                        foundsomething = True
                    ElseIf firstPoint4x > boundaryBox1 And firstPoint4x < boundaryBox3 And firstPoint4y > boundaryBox2 And firstPoint4y < boundaryBox4 Then
                        squares.Add(New SquarePoly(firstPoint1x, firstPoint1y, firstPoint2x, firstPoint2y, firstPoint3x, firstPoint3y, firstPoint4x, firstPoint4y))
                        squares(squares.Count - 1).GridRef = gridRef
                        foundsomething = True
                    ElseIf col * distance > 500 Or foundsomething = True Then
                        ' Have we gone beyond the right limit of the field?
                        goingleftrightloop = False
                        If foundsomething = False Then
                            doleftright = False
                        End If
                    End If
                    col += 1
                End While


                '*************************************
                ' Now do the other way
                '*************************************
                goingleftrightloop = True
                ' The found flag is reset only before the opposite walk. The next row's first walk
                ' starts with whatever value this walk leaves.
                foundsomething = False
                col = 0

                ' Mirror of the walk above: steps at heading − 180, and numbers columns −1, −2 and
                ' so on.
                While goingleftrightloop
                    ' This flag, despite its name, controls the walk against the heading.
                    If doupdown = False Then
                        Exit While
                    End If

                    ' Get the next square corner location
                    If col = 0 Then
                        ' This is the first square in this row
                        GPSHelper.CalcOffsetPosition(squares(square).point2.X, squares(square).point2.Y, firstPoint2x, firstPoint2y, GPSHelper.CorrectAngle(heading - 180), distance)
                        GPSHelper.CalcOffsetPosition(squares(square).point3.X, squares(square).point3.Y, firstPoint3x, firstPoint3y, GPSHelper.CorrectAngle(heading - 180), distance)
                        firstPoint1x = squares(square).point2.X
                        firstPoint1y = squares(square).point2.Y
                        firstPoint4x = squares(square).point3.X
                        firstPoint4y = squares(square).point3.Y
                        gridRef.X = -1
                    Else
                        GPSHelper.CalcOffsetPosition(squares(squares.Count - 1).point2.X, squares(squares.Count - 1).point2.Y, firstPoint2x, firstPoint2y, GPSHelper.CorrectAngle(heading - 180), distance)
                        GPSHelper.CalcOffsetPosition(squares(squares.Count - 1).point3.X, squares(squares.Count - 1).point3.Y, firstPoint3x, firstPoint3y, GPSHelper.CorrectAngle(heading - 180), distance)
                        firstPoint1x = squares(squares.Count - 1).point2.X
                        firstPoint1y = squares(squares.Count - 1).point2.Y
                        firstPoint4x = squares(squares.Count - 1).point3.X
                        firstPoint4y = squares(squares.Count - 1).point3.Y
                        gridRef.X -= 1
                    End If

                    ' Check that the resulting square intersects the extended boundary
                    If firstPoint1x > boundaryBox1 And firstPoint1x < boundaryBox3 And firstPoint1y > boundaryBox2 And firstPoint1y < boundaryBox4 Then
                        squares.Add(New SquarePoly(firstPoint1x, firstPoint1y, firstPoint2x, firstPoint2y, firstPoint3x, firstPoint3y, firstPoint4x, firstPoint4y))
                        squares(squares.Count - 1).GridRef = gridRef
                        foundsomething = True
                    ElseIf firstPoint2x > boundaryBox1 And firstPoint2x < boundaryBox3 And firstPoint2y > boundaryBox2 And firstPoint2y < boundaryBox4 Then
                        squares.Add(New SquarePoly(firstPoint1x, firstPoint1y, firstPoint2x, firstPoint2y, firstPoint3x, firstPoint3y, firstPoint4x, firstPoint4y))
                        squares(squares.Count - 1).GridRef = gridRef
                        foundsomething = True
                    ElseIf firstPoint3x > boundaryBox1 And firstPoint3x < boundaryBox3 And firstPoint3y > boundaryBox2 And firstPoint3y < boundaryBox4 Then
                        squares.Add(New SquarePoly(firstPoint1x, firstPoint1y, firstPoint2x, firstPoint2y, firstPoint3x, firstPoint3y, firstPoint4x, firstPoint4y))
                        squares(squares.Count - 1).GridRef = gridRef
                        foundsomething = True
                    ElseIf firstPoint4x > boundaryBox1 And firstPoint4x < boundaryBox3 And firstPoint4y > boundaryBox2 And firstPoint4y < boundaryBox4 Then
                        squares.Add(New SquarePoly(firstPoint1x, firstPoint1y, firstPoint2x, firstPoint2y, firstPoint3x, firstPoint3y, firstPoint4x, firstPoint4y))
                        squares(squares.Count - 1).GridRef = gridRef
                        foundsomething = True
                    ElseIf col * distance > 500 Or foundsomething = True Then
                        ' Have we gone beyond the left limit of the field?
                        goingleftrightloop = False
                        If foundsomething = False Then
                            doupdown = False
                        End If
                    End If
                    col += 1
                End While

                ' When both walks are off in the first half, the second half starts. The flags are
                ' reset and row and Y go back to 0. The row increment just below then makes the
                ' next pass row 1 in the heading + 90 direction, so the centre row is not built
                ' twice.
                If secondhalf = False And doupdown = False And doleftright = False Then
                    ' Both loops have run out, so start the other half of the grid from the centre
                    secondhalf = True
                    doupdown = True
                    doleftright = True
                    row = 0
                    gridRef.Y = 0
                End If

                ' Drop out if we've finished both halves, otherwise increment the loop for the next row
                If secondhalf = True And doupdown = False And doleftright = False Then
                    Exit While
                Else
                    row += 1
                End If
            End While

            ' Also look at already built boundary and clip squares to that.
            Dim thisCustomer As CustomerDTO = CustomerStoreAPI.GetState().selectedCustomer
            Dim thisField As FieldDTO = CustomerStoreAPI.GetState().selectedField
            ' Latest contour-type map file for the field. If there is none, pwxmlFieldZones stays
            ' a fresh PWXML that was never loaded.
            Dim mapfile = MapHandler.GetLatestBoundaryFilenameWithPathForField(thisCustomer, thisField, MapDTO.MapTypeEnum.Contour)

            Dim pwxmlFieldZones = New PWXML
            If mapfile IsNot Nothing Then
                If pwxmlFieldZones.LoadXMLFile(mapfile) Then
                    pwxmlFieldZones.ReadWholeJob()
                End If
            End If

            ' The sample points used to keep or merge zones come from the new point job's viewing
            ' document.
            Dim pwxmlFieldBoundary = NewPointJob.BuildXMLForViewing()

            ' The result goes into the shared field. FinalSquares also stays populated for other
            ' callers.
            finalZoneXML = ClipToBoundary(pwxmlFieldZones, pwxmlFieldBoundary)

        End If
    End Sub

    ''' <summary>
    ''' Intersects each grid square with the zone map's outline, drops exact duplicates, sizes the
    ''' pieces, and moves pieces without a used sample point into PolysForMerging. Three merge
    ''' passes then join those pieces to neighbours. The surviving FinalSquares are converted from
    ''' UTM to latitude and longitude and written into pwxmlZoneMap, which is returned as the same
    ''' instance with its points replaced. If the point job has no points, it returns Nothing and
    ''' leaves FinalSquares populated. squares must already be filled.
    ''' </summary>
    Public Shared Function ClipToBoundary(pwxmlZoneMap As PWXML, pwxmlPointJob As PWXML) As PWXML
        FinalSquares = New List(Of ZonePolygon)
        ' First loop to clip squares to field boundary
        For squ As Integer = 0 To squares.Count - 1
            Dim squeareWithinField = New List(Of List(Of ClipperLib.IntPoint))
            Dim subjParts = New List(Of List(Of ClipperLib.IntPoint))
            Dim subjPart1 = New List(Of ClipperLib.IntPoint)
            ' Clipper works on integers, so coordinates are scaled by 10000. For example,
            ' 512345.67891 becomes about 5123456789, and dividing back gives 512345.6789, so about
            ' four decimal places survive the round trip.
            subjPart1.Add(New ClipperLib.IntPoint(squares(squ).point1.X * 10000, squares(squ).point1.Y * 10000))
            subjPart1.Add(New ClipperLib.IntPoint(squares(squ).point2.X * 10000, squares(squ).point2.Y * 10000))
            subjPart1.Add(New ClipperLib.IntPoint(squares(squ).point3.X * 10000, squares(squ).point3.Y * 10000))
            subjPart1.Add(New ClipperLib.IntPoint(squares(squ).point4.X * 10000, squares(squ).point4.Y * 10000))
            subjParts.Add(subjPart1)
            Dim fieldBoundaryParts = New List(Of List(Of ClipperLib.IntPoint))
            Dim fieldBoundaryPart1 = New List(Of ClipperLib.IntPoint)
            ' Field boundary as the clip polygon
            For n As Integer = 0 To pwxmlZoneMap.PWXMLPoints.Length - 1
                fieldBoundaryPart1.Add(New ClipperLib.IntPoint(pwxmlZoneMap.PWXMLPoints(n).GridX * 10000, pwxmlZoneMap.PWXMLPoints(n).GridY * 10000))
            Next

            fieldBoundaryParts.Add(fieldBoundaryPart1)
            Dim cpr1 = New ClipperLib.Clipper()
            cpr1.AddPaths(subjParts, ClipperLib.PolyType.ptSubject, True)
            cpr1.AddPaths(fieldBoundaryParts, ClipperLib.PolyType.ptClip, True)
            ' Nonzero intersection of square and outline. A square wholly outside the outline
            ' yields no pieces. An outline that cuts through a square can yield several pieces,
            ' and each becomes its own ZonePolygon carrying the square's GridRef.
            cpr1.Execute(ClipperLib.ClipType.ctIntersection, squeareWithinField, ClipperLib.PolyFillType.pftNonZero, ClipperLib.PolyFillType.pftNonZero)

            For p As Integer = 0 To squeareWithinField.Count - 1

                Dim newSquare As New ZonePolygon
                For q As Integer = 0 To squeareWithinField(p).Count - 1

                    Dim XPoint, YPoint As Double
                    XPoint = squeareWithinField(p)(q).X / 10000
                    YPoint = squeareWithinField(p)(q).Y / 10000
                    newSquare.AddPoint(XPoint, YPoint)
                Next
                FinalSquares.Add(newSquare)
                FinalSquares(FinalSquares.Count - 1).GridRef = squares(squ).GridRef
            Next

        Next

        ' Remove unnecessary squares
        For g As Integer = FinalSquares.Count - 1 To 0 Step -1

            ' A piece is removed when the number of exact vertex matches against another piece
            ' reaches its own vertex count; every vertex pair is counted, so repeated vertices
            ' also add to the total. Because the scan runs from the end, the higher-indexed twin
            ' of an identical pair goes first, and the lower twin survives because its match is
            ' gone.
            For j As Integer = FinalSquares.Count - 1 To 0 Step -1
                If j <> g Then
                    Dim count As Integer = 0
                    For p As Integer = 0 To FinalSquares(g).points.Count - 1
                        For q As Integer = 0 To FinalSquares(j).points.Count - 1
                            If FinalSquares(g).points(p).X = FinalSquares(j).points(q).X And FinalSquares(g).points(p).Y = FinalSquares(j).points(q).Y Then
                                count += 1
                            End If
                        Next
                    Next

                    If count = FinalSquares(g).points.Count Then
                        FinalSquares.RemoveAt(g)
                        count = 0
                        ' Leaves the inner loop after a removal. The outer loop continues at g −
                        ' 1, whose index the removal did not shift.
                        Exit For
                    End If
                End If
            Next
        Next

        For Each square In FinalSquares
            ' Only pieces from the clip are sized. Polygons created by the merges below are not
            ' passed through CalcSize.
            square.CalcSize()
        Next

        ' Deal with isolated squares as continuous polygons are required
        ' All GPS points are now on the map grid
        If pwxmlPointJob.PWXMLPoints Is Nothing OrElse pwxmlPointJob.PWXMLPoints.Length = 0 Then
            ' An empty point job leaves pwxmlZoneMap untouched and gives the caller Nothing
            ' instead of a document.
            Return Nothing
        End If

        ' Remove polys without GPS points
        PolysForMerging = New List(Of ZonePolygon)
        ' The scan runs from the end because RemoveAt shifts later indices. Only points with Use
        ' set count here, and candidates end up in PolysForMerging in descending original order.
        For g As Integer = FinalSquares.Count - 1 To 0 Step -1
            For lat As Integer = 0 To pwxmlPointJob.PWXMLPoints.Length - 1
                If pwxmlPointJob.PWXMLPoints(lat).Use AndAlso FinalSquares(g).InPoly(pwxmlPointJob.PWXMLPoints(lat).GridX, pwxmlPointJob.PWXMLPoints(lat).GridY) Then
                    FinalSquares(g).HasSamplePoint = True
                    Exit For
                End If
            Next
            If FinalSquares(g).HasSamplePoint = False Then
                PolysForMerging.Add(FinalSquares(g))
                FinalSquares.RemoveAt(g)
            End If
        Next

        ' Deal with pairs
        For g As Integer = PolysForMerging.Count - 1 To 0 Step -1

            ' Pairs pass: each candidate is tried against every kept piece until a merge happens.
            For j As Integer = FinalSquares.Count - 1 To 0 Step -1

                Dim count As Integer = 0
                Dim hp1 As Integer
                Dim hp2 As Integer
                ' The last vertex of each polygon is skipped. Each candidate vertex takes the
                ' first vertex of the kept piece within 0.2 map distance. From the second match
                ' onward, the first matched vertex and the current one are snapped onto the kept
                ' piece's exact coordinates. For example, candidate vertices (10.05, 20) and
                ' (10.05, 120) against (10, 20) and (10, 120) both become x = 10, so the union
                ' closes without a sliver.
                For p As Integer = 0 To PolysForMerging(g).points.Count - 2
                    For q As Integer = 0 To FinalSquares(j).points.Count - 2
                        If GPSHelper.CalcMapDistance(FinalSquares(j).points(q).X, FinalSquares(j).points(q).Y, PolysForMerging(g).points(p).X, PolysForMerging(g).points(p).Y) < 0.2 Then
                            count += 1
                            If count > 1 Then
                                PolysForMerging(g).points(hp1).Y = FinalSquares(j).points(hp2).Y
                                PolysForMerging(g).points(hp1).X = FinalSquares(j).points(hp2).X
                                PolysForMerging(g).points(p).Y = FinalSquares(j).points(q).Y
                                PolysForMerging(g).points(p).X = FinalSquares(j).points(q).X
                                ' This leaves only the q loop. The p loop carries on, and hp1/hp2
                                ' keep the first match, so every later match re-snaps that vertex
                                ' together with the current one.
                                Exit For
                            End If
                            hp1 = p
                            hp2 = q
                            Exit For
                        End If
                    Next
                Next
                ' Two or more matched vertices are treated as a shared edge. Both shapes are
                ' scaled with Math.Floor, so the snapped coordinates turn into identical integers
                ' before the union.
                If count >= 2 Then
                    Dim output1 As New List(Of List(Of ClipperLib.IntPoint))
                    Dim output2 As New List(Of List(Of ClipperLib.IntPoint))
                    Dim Part1 As New List(Of ClipperLib.IntPoint)
                    For n As Integer = 0 To PolysForMerging(g).points.Count - 1
                        Part1.Add(New ClipperLib.IntPoint(Math.Floor(PolysForMerging(g).points(n).X * 10000), Math.Floor(PolysForMerging(g).points(n).Y * 10000)))
                    Next

                    output2.Add(Part1)
                    Dim parts1 As New List(Of List(Of ClipperLib.IntPoint))
                    Dim Part11 As New List(Of ClipperLib.IntPoint)
                    For n As Integer = 0 To FinalSquares(j).points.Count - 1
                        Part11.Add(New ClipperLib.IntPoint(Math.Floor(FinalSquares(j).points(n).X * 10000), Math.Floor(FinalSquares(j).points(n).Y * 10000)))
                    Next
                    parts1.Add(Part11)
                    Dim diffcpr1 = New ClipperLib.Clipper()
                    diffcpr1.AddPaths(output2, ClipperLib.PolyType.ptSubject, True)
                    diffcpr1.AddPaths(parts1, ClipperLib.PolyType.ptClip, True)
                    diffcpr1.Execute(ClipperLib.ClipType.ctUnion, output1, ClipperLib.PolyFillType.pftNonZero, ClipperLib.PolyFillType.pftNonZero)


                    ' Remove row from poly list
                    FinalSquares.RemoveAt(j)

                    ' Remove row from merge list
                    PolysForMerging.RemoveAt(g)

                    ' Add back new polygons
                    For p As Integer = 0 To output1.Count - 1

                        Dim newSquare As New ZonePolygon
                        For q As Integer = 0 To output1(p).Count - 1
                            Dim XPoint, YPoint As Double
                            XPoint = output1(p)(q).X / 10000
                            YPoint = output1(p)(q).Y / 10000
                            newSquare.AddPoint(XPoint, YPoint)
                        Next

                        ' Now need to remove any that don't have a sample point in them
                        Dim insert As Boolean = False
                        ' Any point of the job counts here, without the Use check applied when
                        ' candidates were split off.
                        For m As Integer = 0 To pwxmlPointJob.PWXMLPoints.Length - 1
                            If newSquare.InPoly(pwxmlPointJob.PWXMLPoints(m).GridX, pwxmlPointJob.PWXMLPoints(m).GridY) Then
                                insert = True
                                Exit For
                            End If
                        Next

                        If insert Then
                            ' Add back to poly list
                            FinalSquares.Insert(0, newSquare)
                            FinalSquares(0).HasSamplePoint = True
                        End If
                    Next

                    ' Finally, set g so we leave the loop here
                    g = PolysForMerging.Count
                    Exit For
                End If
            Next
        Next

        ' Now deal with sets of 3
        If PolysForMerging.Count > 0 Then
            ' Candidates are merged with each other using the same 0.2 snapping. The results stay
            ' candidates, so the final pass can still attach them to a kept piece.
            For g As Integer = PolysForMerging.Count - 1 To 0 Step -1
                ' Get points
                For j As Integer = PolysForMerging.Count - 1 To 0 Step -1
                    If g <> j Then
                        Dim count As Integer = 0
                        Dim hp1 As Integer
                        Dim hp2 As Integer
                        For p As Integer = 0 To PolysForMerging(g).points.Count - 2
                            For q As Integer = 0 To PolysForMerging(j).points.Count - 2
                                If GPSHelper.CalcMapDistance(PolysForMerging(g).points(p).X, PolysForMerging(g).points(p).Y, PolysForMerging(j).points(q).X, PolysForMerging(j).points(q).Y) < 0.2 Then
                                    count += 1
                                    If count > 1 Then
                                        PolysForMerging(g).points(hp1).Y = PolysForMerging(j).points(hp2).Y
                                        PolysForMerging(g).points(hp1).X = PolysForMerging(j).points(hp2).X
                                        PolysForMerging(g).points(p).Y = PolysForMerging(j).points(q).Y
                                        PolysForMerging(g).points(p).X = PolysForMerging(j).points(q).X
                                        Exit For
                                    End If
                                    hp1 = p
                                    hp2 = q
                                    Exit For
                                End If
                            Next
                        Next
                        If count >= 2 Then
                            Dim output1 As New List(Of List(Of ClipperLib.IntPoint))
                            Dim output2 As New List(Of List(Of ClipperLib.IntPoint))
                            Dim Part1 As New List(Of ClipperLib.IntPoint)
                            For n As Integer = 0 To PolysForMerging(g).points.Count - 1
                                Part1.Add(New ClipperLib.IntPoint(Math.Floor(PolysForMerging(g).points(n).X * 10000), Math.Floor(PolysForMerging(g).points(n).Y * 10000)))
                            Next

                            output2.Add(Part1)
                            Dim parts1 As New List(Of List(Of ClipperLib.IntPoint))
                            Dim Part11 As New List(Of ClipperLib.IntPoint)
                            For n As Integer = 0 To PolysForMerging(j).points.Count - 1
                                Part11.Add(New ClipperLib.IntPoint(Math.Floor(PolysForMerging(j).points(n).X * 10000), Math.Floor(PolysForMerging(j).points(n).Y * 10000)))
                            Next
                            parts1.Add(Part11)
                            Dim diffcpr1 = New ClipperLib.Clipper()
                            diffcpr1.AddPaths(output2, ClipperLib.PolyType.ptSubject, True)
                            diffcpr1.AddPaths(parts1, ClipperLib.PolyType.ptClip, True)
                            diffcpr1.Execute(ClipperLib.ClipType.ctUnion, output1, ClipperLib.PolyFillType.pftNonZero, ClipperLib.PolyFillType.pftNonZero)

                            ' The higher index is removed first so that the lower index still
                            ' points at the intended entry.
                            If g > j Then
                                ' Remove rows from merge list
                                PolysForMerging.RemoveAt(g)
                                PolysForMerging.RemoveAt(j)
                            Else
                                ' Remove rows from merge list
                                PolysForMerging.RemoveAt(j)
                                PolysForMerging.RemoveAt(g)
                            End If

                            ' Add back new polygons
                            For p As Integer = 0 To output1.Count - 1

                                Dim newSquare As New ZonePolygon
                                For q As Integer = 0 To output1(p).Count - 1
                                    Dim XPoint, YPoint As Double
                                    XPoint = output1(p)(q).X / 10000
                                    YPoint = output1(p)(q).Y / 10000
                                    newSquare.AddPoint(XPoint, YPoint)
                                Next

                                ' Make sure start and end coords same
                                If newSquare.points(0).X <> newSquare.points(newSquare.points.Count - 1).X Or newSquare.points(0).Y <> newSquare.points(newSquare.points.Count - 1).Y Then
                                    newSquare.AddPoint(newSquare.points(0).X, newSquare.points(0).Y)
                                End If

                                ' Add back to poly list
                                PolysForMerging.Insert(0, newSquare)
                            Next

                            ' Finally, set g so we leave the loop here
                            g = PolysForMerging.Count
                            Exit For
                        End If
                    End If
                Next
            Next
            ' Now look to clip those remaining polygons to other polygons
            For g As Integer = PolysForMerging.Count - 1 To 0 Step -1
                ' Last pass: the same as the pairs pass but with a looser 0.4 tolerance, to catch
                ' candidates whose vertices drifted further, for example after being merged.
                ' Candidates still unmatched after this pass do not reach the output.
                For j As Integer = FinalSquares.Count - 1 To 0 Step -1

                    Dim count As Integer = 0
                    Dim hp1 As Integer
                    Dim hp2 As Integer
                    For p As Integer = 0 To PolysForMerging(g).points.Count - 2
                        For q As Integer = 0 To FinalSquares(j).points.Count - 2
                            If GPSHelper.CalcMapDistance(FinalSquares(j).points(q).X, FinalSquares(j).points(q).Y, PolysForMerging(g).points(p).X, PolysForMerging(g).points(p).Y) < 0.4 Then
                                count += 1
                                If count > 1 Then
                                    PolysForMerging(g).points(hp1).Y = FinalSquares(j).points(hp2).Y
                                    PolysForMerging(g).points(hp1).X = FinalSquares(j).points(hp2).X
                                    PolysForMerging(g).points(p).Y = FinalSquares(j).points(q).Y
                                    PolysForMerging(g).points(p).X = FinalSquares(j).points(q).X
                                    Exit For
                                End If
                                hp1 = p
                                hp2 = q
                                Exit For
                            End If
                        Next
                    Next
                    If count >= 2 Then
                        Dim output1 As New List(Of List(Of ClipperLib.IntPoint))
                        Dim output2 As New List(Of List(Of ClipperLib.IntPoint))
                        Dim Part1 As New List(Of ClipperLib.IntPoint)
                        For n As Integer = 0 To PolysForMerging(g).points.Count - 1
                            Part1.Add(New ClipperLib.IntPoint(Math.Floor(PolysForMerging(g).points(n).X * 10000), Math.Floor(PolysForMerging(g).points(n).Y * 10000)))
                        Next

                        output2.Add(Part1)
                        Dim parts1 As New List(Of List(Of ClipperLib.IntPoint))
                        Dim Part11 As New List(Of ClipperLib.IntPoint)
                        For n As Integer = 0 To FinalSquares(j).points.Count - 1
                            Part11.Add(New ClipperLib.IntPoint(Math.Floor(FinalSquares(j).points(n).X * 10000), Math.Floor(FinalSquares(j).points(n).Y * 10000)))
                        Next
                        parts1.Add(Part11)
                        Dim diffcpr1 = New ClipperLib.Clipper()
                        diffcpr1.AddPaths(output2, ClipperLib.PolyType.ptSubject, True)
                        diffcpr1.AddPaths(parts1, ClipperLib.PolyType.ptClip, True)
                        diffcpr1.Execute(ClipperLib.ClipType.ctUnion, output1, ClipperLib.PolyFillType.pftNonZero, ClipperLib.PolyFillType.pftNonZero)

                        ' Remove row from poly list
                        FinalSquares.RemoveAt(j)

                        ' Remove row from merge list
                        PolysForMerging.RemoveAt(g)

                        ' Add back new polygons
                        For p As Integer = 0 To output1.Count - 1

                            Dim newSquare As New ZonePolygon
                            For q As Integer = 0 To output1(p).Count - 1
                                Dim XPoint, YPoint As Double
                                XPoint = output1(p)(q).X / 10000
                                YPoint = output1(p)(q).Y / 10000
                                newSquare.AddPoint(XPoint, YPoint)
                            Next

                            ' Now need to remove any that don't have a sample point in them
                            Dim insert As Boolean = False
                            ' The same sample-point filter as the pairs pass: merged pieces that
                            ' contain no job point are dropped.
                            For m As Integer = 0 To pwxmlPointJob.PWXMLPoints.Length - 1
                                If newSquare.InPoly(pwxmlPointJob.PWXMLPoints(m).GridX, pwxmlPointJob.PWXMLPoints(m).GridY) Then
                                    insert = True
                                    Exit For
                                End If
                            Next

                            If insert Then
                                ' Add back to poly list
                                FinalSquares.Insert(0, newSquare)
                                FinalSquares(0).HasSamplePoint = True
                            End If


                        Next

                        ' Finally, set g so we leave the loop here
                        g = PolysForMerging.Count
                        Exit For
                    End If
                Next
            Next
        End If

        ' Now get zones into GPS points and return XML
        Dim utm As New Alriria.Libraries.UTMConversion.UTMConvert
        ' The UTM zone is taken from the zone map's first point, and it must be read before the
        ' points are cleared below. Every vertex is converted in this single zone as easting and
        ' northing.
        utm.Lat = pwxmlZoneMap.PWXMLPoints(0).Latitude
        utm.Lon = pwxmlZoneMap.PWXMLPoints(0).Longitude
        utm.CalcUTMZone()

        ' The caller's zone map is overwritten in place: the count drops to 0 and the array
        ' shrinks to one element before the zones are added.
        pwxmlZoneMap.PWXMLPointCount = 0
        ReDim pwxmlZoneMap.PWXMLPoints(0)

        For Each zone As ZonePolygon In FinalSquares
            ' AddNewZonePolygon returns the index that the following vertex calls append to.
            ' Longitude is passed before latitude.
            Dim n As Long = pwxmlZoneMap.AddNewZonePolygon()
            For Each zonepoint As DoublePoint In zone.points
                utm.UTMEasting = zonepoint.X
                utm.UTMNorthing = zonepoint.Y
                utm.UTMtoLL()
                pwxmlZoneMap.AddPointToZonePolygonAsLatLng(n, utm.Lon, utm.Lat)
            Next
            ' Make sure we add an extra point back to the start in case there were 
            ' points (particularly just outside the field) which didn't get converted
            Dim fp As DoublePoint = zone.points.First
            utm.UTMEasting = fp.X
            utm.UTMNorthing = fp.Y
            utm.UTMtoLL()
            ' The closing point is appended even when the last vertex already equals the first.
            pwxmlZoneMap.AddPointToZonePolygonAsLatLng(n, utm.Lon, utm.Lat)
        Next

        ' This is the same object as pwxmlZoneMap, now holding only the zones.
        Return pwxmlZoneMap

    End Function


End Class
