' Holds the program's shared in-memory data and the helpers that build, search and edit it. The
' data is a customer → farm → field tree, flat lists of vehicles, operators, implements, devices,
' job types, jobs and sample plans and results, plus one working field boundary. The boundary
' helpers depend on call order. CalcCurrentCenter reads the degree extents that
' CalcExtentsOfCurrentBoundary stores. CalcAreaOfCurrentBoundary closes the polygon in place and
' overwrites every point's GridX/GridY with UTM metres, which
' CalcExtentsOfCurrentBoundaryInGridCoords and InBoundaryPolygon then read. Lookups scan their
' list in order and report a miss with -1, a sentinel string or Nothing, and the two XML builders
' and the customer export write files into FileHelper.DataFolder.
Imports System.Collections.Generic
Imports System.Linq
Imports System.IO
Imports SolriNo.BBCoreWS

''' <summary>
''' Every member is Shared, so all callers in the process read and write the same lists and extent
''' values, and nothing here guards against concurrent changes.
''' </summary>
Public Class CustomerData

    'Shared variables
    Public Shared CurrentMinX As Double
    ''' <summary>
    ''' CurrentMinX/MaxX hold the smallest and largest longitude and CurrentMinY/MaxY the smallest
    ''' and largest latitude of CurrentBoundary, in degrees. They are only filled by
    ''' CalcExtentsOfCurrentBoundary and keep their last values until it runs again.
    ''' </summary>
    Public Shared CurrentMinY As Double
    Public Shared CurrentMaxX As Double
    Public Shared CurrentMaxY As Double

    ''' <summary>
    ''' Extents of CurrentBoundary in GridX/GridY units, written only by
    ''' CalcExtentsOfCurrentBoundaryInGridCoords; their unit is whatever the points' GridX/GridY
    ''' hold at that moment.
    ''' </summary>
    Public Shared BoundaryGridMinX As Double
    Public Shared BoundaryGridMinY As Double
    Public Shared BoundaryGridMaxX As Double
    Public Shared BoundaryGridMaxY As Double

    ''' <summary>
    ''' Midpoint of the degree extents, written by CalcCurrentCenter; X is a longitude and Y a
    ''' latitude.
    ''' </summary>
    Public Shared CurrentCenterX As Double
    Public Shared CurrentCenterY As Double

    ''' <summary>
    ''' Root of the customer → Farms → Fields tree. The Add* helpers return positions in these
    ''' lists, and those positions shift when an earlier item is removed, so a stored index is only
    ''' good until the list changes.
    ''' </summary>
    Public Shared Customers As New List(Of Customer)
    Public Shared Vehicles As New List(Of Vehicle)
    Public Shared ImplementList As New List(Of Implement)
    Public Shared Operators As New List(Of OperatorName)
    Public Shared JobTypes As New List(Of JobType)
    Public Shared Devices As New List(Of Device)
    Public Shared DeviceModels As New List(Of String)
    Public Shared DeviceTypes As New List(Of String)
    ''' <summary>
    ''' The working polygon that every boundary helper reads. CalcAreaOfCurrentBoundary may append a
    ''' closing point to it and rewrites its GridX/GridY values.
    ''' </summary>
    Public Shared CurrentBoundary As New List(Of BoundaryPoint)
    Public Shared SamplePlans As New List(Of SamplePlan)
    ''' <summary>
    ''' Source for the pH/P/K/Mg statistics and for BuildXmlFileForSamples; an empty list makes the
    ''' min/max helpers return 0 and the averages divide by zero.
    ''' </summary>
    Public Shared SampleResults As New List(Of SampleResult)
    Public Shared Jobs As New List(Of Job)

    Public Shared ScoutDeviceSettings As New SolriNo.BBCoreWS.ScoutSettings
    Public Shared BoundaryLayers As New List(Of BoundaryLayer)
    Public Shared TemporaryListOfFiles As New List(Of ListOfFiles)

    ''' <summary>
    ''' Builds a new list on each call, copying Lat/Lng of each boundary point in order, so changes
    ''' to the returned list do not touch CurrentBoundary. An empty boundary gives an empty list.
    ''' </summary>
    Public Shared Function GetBoundaryAsLatLng() As List(Of GMap.NET.PointLatLng)
        GetBoundaryAsLatLng = New List(Of GMap.NET.PointLatLng)
        For BoundaryIndex = 0 To CurrentBoundary.Count - 1
            GetBoundaryAsLatLng.Add(New GMap.NET.PointLatLng(CurrentBoundary(BoundaryIndex).Lat, CurrentBoundary(BoundaryIndex).Lng))
        Next
    End Function

    ''' <summary>
    ''' Scans CurrentBoundary once, keeping running min/max of Lng as X and Lat as Y. With no points
    ''' the loop body never runs and the four extents keep their previous values.
    ''' </summary>
    Public Shared Sub CalcExtentsOfCurrentBoundary()
        For BoundaryIndex = 0 To CurrentBoundary.Count - 1
            ' The first point seeds all four extents so that the later Min/Max comparisons never
            ' involve a stale value from an earlier boundary.
            If BoundaryIndex = 0 Then
                CurrentMinX = CurrentBoundary(BoundaryIndex).Lng
                CurrentMaxX = CurrentBoundary(BoundaryIndex).Lng
                CurrentMinY = CurrentBoundary(BoundaryIndex).Lat
                CurrentMaxY = CurrentBoundary(BoundaryIndex).Lat
            Else
                CurrentMinX = Math.Min(CurrentBoundary(BoundaryIndex).Lng, CurrentMinX)
                CurrentMaxX = Math.Max(CurrentBoundary(BoundaryIndex).Lng, CurrentMaxX)
                CurrentMinY = Math.Min(CurrentBoundary(BoundaryIndex).Lat, CurrentMinY)
                CurrentMaxY = Math.Max(CurrentBoundary(BoundaryIndex).Lat, CurrentMaxY)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Converts the boundary to grid coordinates if needed and then takes min/max of GridX/GridY.
    ''' It needs at least one point, because CurrentBoundary(0) is read before any count check and
    ''' an empty list throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Shared Sub CalcExtentsOfCurrentBoundaryInGridCoords()
        'Now convert the extents to grid coords
        If (CurrentBoundary(0).GridX = Nothing) And (CurrentBoundary(0).GridY = Nothing) Then
            ' Runs only when the first point's GridX and GridY both compare equal to Nothing,
            ' which for Double means 0. If they already hold values, for instance UTM metres
            ' written by CalcAreaOfCurrentBoundary, no conversion happens and the extents are
            ' taken from whatever is stored.
            For BoundaryIndex = 0 To CurrentBoundary.Count - 1
                GPSHelper.ConvertGPSToMap(CurrentBoundary(BoundaryIndex).Lng, CurrentBoundary(BoundaryIndex).Lat, CurrentBoundary(BoundaryIndex).GridX, CurrentBoundary(BoundaryIndex).GridY)
            Next
        End If
        'then calc out the grid extents of the field
        For BoundaryIndex = 0 To CurrentBoundary.Count - 1
            ' Same seeding pattern as the degree extents: point 0 sets all four values, later
            ' points only widen them.
            If BoundaryIndex = 0 Then
                BoundaryGridMinX = CurrentBoundary(BoundaryIndex).GridX
                BoundaryGridMinY = CurrentBoundary(BoundaryIndex).GridY
                BoundaryGridMaxX = CurrentBoundary(BoundaryIndex).GridX
                BoundaryGridMaxY = CurrentBoundary(BoundaryIndex).GridY
            Else
                BoundaryGridMinX = Math.Min(CurrentBoundary(BoundaryIndex).GridX, BoundaryGridMinX)
                BoundaryGridMinY = Math.Min(CurrentBoundary(BoundaryIndex).GridY, BoundaryGridMinY)
                BoundaryGridMaxX = Math.Max(CurrentBoundary(BoundaryIndex).GridX, BoundaryGridMaxX)
                BoundaryGridMaxY = Math.Max(CurrentBoundary(BoundaryIndex).GridY, BoundaryGridMaxY)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the polygon area in hectares via the shoelace formula on UTM metres, or -1 for an
    ''' empty boundary. It changes CurrentBoundary as a side effect: it may append a closing point
    ''' and it replaces each point's GridX/GridY with UTM easting/northing.
    ''' </summary>
    Public Shared Function CalcAreaOfCurrentBoundary() As Double
        Dim ut As New Alriria.Libraries.UTMConversion.UTMConvert

        ' The -1 sentinel separates "no boundary" from a real zero area, which a boundary of one
        ' or two points or collinear points gives.
        If CurrentBoundary.Count = 0 Then Return -1

        'First up make sure we are dealing with a closed polygon
        ut.Lon = CurrentBoundary(0).Lng
        ' The UTM zone is calculated once from the first point's longitude before the per-point
        ' conversions.
        ut.CalcUTMZone()
        Dim i As Integer
        Dim BoundaryPoint1X As Double
        Dim BoundaryPoint2Y As Double
        Dim CalcResult As Double

        ' Compares the first and last points exactly. If they differ, a copy of the first point is
        ' appended, so a second call finds the polygon already closed and adds nothing more.
        If (CurrentBoundary(0).Lng <> CurrentBoundary(CurrentBoundary.Count - 1).Lng) Or _
           (CurrentBoundary(0).Lat <> CurrentBoundary(CurrentBoundary.Count - 1).Lat) Then
            ' BoundaryPoint takes latitude first and then longitude here.
            CurrentBoundary.Add(New BoundaryPoint(CurrentBoundary(0).Lat, CurrentBoundary(0).Lng))
        End If

        'First convert the points to real world Easting and Northings  
        For PointIndex = 0 To CurrentBoundary.Count - 1
            ' Each point's GridX/GridY is overwritten with the easting and northing just computed,
            ' replacing any grid values set earlier.
            ut.Lon = CurrentBoundary(PointIndex).Lng
            ut.Lat = CurrentBoundary(PointIndex).Lat
            ut.LLtoUTM() 'Gets converted to UTM Easting and Northing
            CurrentBoundary(PointIndex).GridX = ut.UTMEasting
            CurrentBoundary(PointIndex).GridY = ut.UTMNorthing
        Next

        'http://geomalgorithms.com/a01-_area.html
        '	Assume that the polygon is given by  V[n+1] = V[0])
        '    Area = |_    0 if n = 2
        '           |_   1/2 * Sum  {i=1 to n-1}] (x_i * (y_i+1 - y_i-1))   otherwise

        '        Area calculation = Sum {i+1 to n-1} (X2 * Y3) - (X3 * Y2)
        '        Then / 2
        '        Then / 10,000  = Ha

        Dim Total As Double = 0

        'These give and answer in m^2
        For i = 0 To CurrentBoundary.Count - 2

            ' Each pass adds x(i)*y(i+1) - x(i+1)*y(i). For a 100 m square
            ' (0,0),(100,0),(100,100),(0,100),(0,0) the terms are 0, 10000, 10000 and 0, giving
            ' 20000 in total.
            BoundaryPoint1X = CurrentBoundary(i).GridX
            BoundaryPoint2Y = CurrentBoundary(i + 1).GridY
            CalcResult = BoundaryPoint1X * BoundaryPoint2Y

            BoundaryPoint1X = CurrentBoundary(i + 1).GridX
            BoundaryPoint2Y = CurrentBoundary(i).GridY
            CalcResult -= BoundaryPoint1X * BoundaryPoint2Y

            Total += CalcResult

        Next

        'Convert to number of Hectares
        Total = (Total / 2) / 10000

        'Make negative numbers positive
        If Total < 0 Then Total = Total * -1

        ' Halving gives square metres and dividing by 10000 gives hectares, so the example square
        ' gives 20000/2 = 10000 m² = 1 ha. The sign flip makes clockwise and counter-clockwise
        ' point orders give the same positive area.
        Return Total
    End Function

    ''' <summary>
    ''' Takes the midpoint of the current degree extents, so CalcExtentsOfCurrentBoundary must run
    ''' first. For example, longitudes from -1.5 to -1.3 give CurrentCenterX = -1.5 + 0.2/2 = -1.4.
    ''' </summary>
    Public Shared Sub CalcCurrentCenter()
        CurrentCenterX = CurrentMinX + (CurrentMaxX - CurrentMinX) / 2
        CurrentCenterY = CurrentMinY + (CurrentMaxY - CurrentMinY) / 2
    End Sub

    ''' <summary>
    ''' A crossing-count test against the polygon's GridX/GridY, so xt and yt must be in the same
    ''' units as those stored values. With fewer than 3 points, Return Nothing yields False for a
    ''' Boolean. The return variable starts False and is toggled once per counted edge, so an odd
    ''' count means inside.
    ''' </summary>
    Public Shared Function InBoundaryPolygon(ByVal xt As Double, ByVal yt As Double) As Boolean

        'Work out if the supplied X and Y coord exist within the current boundary
        'Lifted from fortran code
        'So 1st point will have an index of 0

        If CurrentBoundary.Count < 3 Then Return Nothing

        Dim xlower, xupper As Double
        Dim ylower, yupper As Double

        ' Starting from the last point makes the first edge run from the last point to point 0, so
        ' the closing edge is tested even when the list is not explicitly closed.
        Dim xpt1 As Double = CurrentBoundary(CurrentBoundary.Count - 1).GridX
        Dim ypt1 As Double = CurrentBoundary(CurrentBoundary.Count - 1).GridY

        For boundaryindex = 0 To CurrentBoundary.Count - 1
            Dim xpt2 As Double = CurrentBoundary(boundaryindex).GridX
            Dim ypt2 As Double = CurrentBoundary(boundaryindex).GridY

            ' Orders the edge ends by x so that xupper - xlower is never negative in the crossing
            ' test below.
            If (xpt2 > xpt1) Then
                xlower = xpt1
                xupper = xpt2
                ylower = ypt1
                yupper = ypt2
            Else
                xlower = xpt2
                xupper = xpt1
                ylower = ypt2
                yupper = ypt1
            End If
            '.......test whether the first function and not the second 
            '       if so, the side crosses the ray-z or root xt to the right of (xt,yt)
            '	ibtflag=.NOT.ibtflag  toggle flag if crossing occurs
            If ((xpt2 < xt) = (xt <= xpt1) And (yt - ylower) * (xupper - xlower) < (yupper - ylower) * (xt - xlower)) Then
                If InBoundaryPolygon Then
                    InBoundaryPolygon = False
                Else
                    InBoundaryPolygon = True
                End If
            End If
            ' The current end becomes the start of the next edge, which walks the polygon in list
            ' order.
            xpt1 = xpt2
            ypt1 = ypt2
        Next
    End Function

    ''' <summary>
    ''' Finds the customer with Equals and removes the farm from that customer's Farms. First()
    ''' throws InvalidOperationException when no customer matches. List.Remove simply returns False
    ''' when the farm is not in the list.
    ''' </summary>
    Public Shared Sub deleteFarmForCustomer(ByVal farm As Farm, ByVal selectedCustomer As Customer)
        Dim cust As Customer = Customers.Where(Function(customer) customer.Equals(selectedCustomer)).First()
        cust.Farms.Remove(farm)
    End Sub

    ''' <summary>
    ''' Removes the field from the given farm's list only; a field that is not there is ignored.
    ''' </summary>
    Public Shared Sub deleteFieldForFarm(ByVal field As Field, ByVal farm As Farm)
        farm.Fields.Remove(field)
    End Sub


    ''' <summary>
    ''' Writes a line-based text file that nests counts before their items: the customer count, then
    ''' for each customer its name, guid and farm count, then for each farm its name, guid and field
    ''' count, then for each field its name and guid. It returns False if the file cannot be opened
    ''' or a write fails, and True otherwise.
    ''' </summary>
    Public Shared Function ExportCustomerListForAddIn() As Boolean
        ' Any earlier farmlist.txt is deleted before a new StreamWriter is created on the same
        ' path.
        FileHelper.DeleteFile(FileHelper.DataFolder & "farmlist.txt")
        Dim filename As String = FileHelper.DataFolder & "farmlist.txt"
        Dim sw As StreamWriter = Nothing
        Try
            ' A failure to create the writer returns at once; nothing has been written and there
            ' is no writer to close.
            sw = New StreamWriter(filename)
        Catch ex As Exception
            Return False
        End Try

        ' A reader must take each count line as the number of blocks that follow at the next
        ' level. For example, a customer with one farm of two fields gives name, guid, 1, farm
        ' name, farm guid, 2, and then four field lines.
        Try
            'Write out the number of customers first
            sw.WriteLine(Customers.Count.ToString)

            'Loop through the customers to add
            For CustomerIndex = 0 To Customers.Count - 1
                'Now add in the customers name and guid 
                sw.WriteLine(Customers(CustomerIndex).CompanyName)
                sw.WriteLine(Customers(CustomerIndex).Guid)

                sw.WriteLine(Customers(CustomerIndex).Farms.Count.ToString)


                'RIGHT!!! Now loop through the farms
                For FarmIndex = 0 To Customers(CustomerIndex).Farms.Count - 1
                    sw.WriteLine(Customers(CustomerIndex).Farms(FarmIndex).Name)
                    sw.WriteLine(Customers(CustomerIndex).Farms(FarmIndex).Guid)
                    'Write the number of fields for this Farm
                    sw.WriteLine(Customers(CustomerIndex).Farms(FarmIndex).Fields.Count.ToString)

                    'Loop through the fields for this farm
                    For FieldIndex = 0 To Customers(CustomerIndex).Farms(FarmIndex).Fields.Count - 1
                        'Write out the fields name and T3Guid
                        sw.WriteLine(Customers(CustomerIndex).Farms(FarmIndex).Fields(FieldIndex).Name)
                        sw.WriteLine(Customers(CustomerIndex).Farms(FarmIndex).Fields(FieldIndex).Guid)
                    Next

                Next
            Next

        Catch ex As Exception
            ' The writer is closed on the failure path too, which releases the file handle, but
            ' the partly written file stays on disk.
            sw.Close()
            Return False
        End Try

        sw.Close()
        Return True

    End Function

    ''' <summary>
    ''' Appends a new customer marked InCurrentView and returns its index. No As clause is given, so
    ''' the index comes back as Object. It does not check for an existing guid;
    ''' AddCustomerNoDuplicates does that.
    ''' </summary>
    Public Shared Function AddCustomer(ByVal CustomerName As String, ByVal CustomerGuid As String, ByVal CustomerSync As Integer, ByVal FarmCount As Integer, ByVal ExternalGuid As String)
        Dim CustomerToAdd As New Customer
        CustomerToAdd.CompanyName = CustomerName
        CustomerToAdd.Guid = CustomerGuid
        CustomerToAdd.InCurrentView = True
        CustomerToAdd.Sync = CustomerSync
        CustomerToAdd.farmCount = FarmCount
        CustomerToAdd.ExternalGUID = ExternalGuid
        Customers.Add(CustomerToAdd)
        Return Customers.Count - 1 'Index of customer added
    End Function

    ''' <summary>
    ''' Returns the index of the first customer whose Guid matches, leaving that entry's name and
    ''' sync unchanged. Otherwise it appends a new customer; unlike AddCustomer, it leaves farmCount
    ''' and ExternalGUID unset.
    ''' </summary>
    Public Shared Function AddCustomerNoDuplicates(ByVal CustomerName As String, ByVal CustomerGuid As String, ByVal CustomerSync As Integer)
        For Index = 0 To Customers.Count - 1
            If Customers(Index).Guid = CustomerGuid Then
                Return Index 'Already existed 
            End If
        Next
        Dim CustomerToAdd As New Customer
        CustomerToAdd.CompanyName = CustomerName
        CustomerToAdd.Guid = CustomerGuid
        CustomerToAdd.InCurrentView = True
        CustomerToAdd.Sync = CustomerSync
        Customers.Add(CustomerToAdd)
        Return Customers.Count - 1 'Index of customer added
    End Function

    ''' <summary>
    ''' Linear scan that returns the first matching index as a Long, or -1. The farm and field
    ''' lookups below call it first, so a missing customer makes them miss too.
    ''' </summary>
    Public Shared Function GetCustomerIndexFromGuid(ByVal CustomerGuid As String) As Long
        For CustomerIndex = 0 To Customers.Count - 1
            If Customers(CustomerIndex).Guid = CustomerGuid Then
                Return CustomerIndex 'Already existed only add new ones
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' List.Find returns Nothing when no customer has this Guid.
    ''' </summary>
    Public Shared Function GetCustomerFromGuid(ByVal customerGuid As String) As Customer
        Return Customers.Find(Function(customer) customer.Guid = customerGuid)
    End Function

    ''' <summary>
    ''' Returns the literal "NoCustomer" on a miss, so callers must compare against that string
    ''' rather than test for Nothing or empty.
    ''' </summary>
    Public Shared Function GetCustomerNameFromGuid(ByVal CustomerGuid As String) As String
        For CustomerIndex = 0 To Customers.Count - 1
            If Customers(CustomerIndex).Guid = CustomerGuid Then
                Return Customers(CustomerIndex).CompanyName 'Already existed only add new ones
            End If
        Next
        Return "NoCustomer"
    End Function

    ''' <summary>
    ''' Appends to the farms of the customer at CustomerIndex, which must be a valid position or the
    ''' indexer throws. It returns the new farm's position in that customer's Farms.
    ''' </summary>
    Public Shared Function AddFarm(ByVal CustomerIndex As Integer, ByVal FarmName As String, _
                        ByVal FarmGuid As String, ByVal FarmSync As Integer, ByVal FieldCount As Integer)
        Dim FarmToAdd As New Farm
        FarmToAdd.Name = FarmName
        FarmToAdd.Guid = FarmGuid
        FarmToAdd.InCurrentView = True
        FarmToAdd.Sync = FarmSync
        FarmToAdd.fieldCount = FieldCount
        Customers(CustomerIndex).Farms.Add(FarmToAdd)
        Return Customers(CustomerIndex).Farms.Count - 1 'Index of farm added
    End Function

    ''' <summary>
    ''' Resolves the customer by guid and then scans only that customer's farms. It returns -1 when
    ''' either is missing. Without an As clause the result is Object.
    ''' </summary>
    Public Shared Function GetFarmIndexFromGuid(ByVal CustomerGuid As String, ByVal FarmGuid As String)
        Dim CustomerIndex As Long = GetCustomerIndexFromGuid(CustomerGuid)
        If CustomerIndex <> -1 Then
            'OK we have a customer so let's look for the farm
            For FarmIndex = 0 To Customers(CustomerIndex).Farms.Count - 1
                If Customers(CustomerIndex).Farms(FarmIndex).Guid = FarmGuid Then
                    Return FarmIndex
                End If
            Next
        End If
        'Not found
        Return -1
    End Function

    ''' <summary>
    ''' Same two-step search as GetFarmIndexFromGuid, returning the farm name, or "NoFarm" on a
    ''' miss.
    ''' </summary>
    Public Shared Function GetFarmNameFromGuid(ByVal CustomerGuid As String, ByVal FarmGuid As String) As String
        Dim CustomerIndex As Long = GetCustomerIndexFromGuid(CustomerGuid)
        If CustomerIndex <> -1 Then
            'OK we have a customer so let's look for the farm
            For FarmIndex = 0 To Customers(CustomerIndex).Farms.Count - 1
                If Customers(CustomerIndex).Farms(FarmIndex).Guid = FarmGuid Then
                    Return Customers(CustomerIndex).Farms(FarmIndex).Name
                End If
            Next
        End If
        'Not found
        Return "NoFarm"
    End Function

    ''' <summary>
    ''' Same search, returning the Farm object itself or Nothing.
    ''' </summary>
    Public Shared Function GetFarmFromGuid(ByVal CustomerGuid As String, ByVal FarmGuid As String) As Farm
        Dim CustomerIndex As Long = GetCustomerIndexFromGuid(CustomerGuid)
        If CustomerIndex <> -1 Then
            'OK we have a customer so let's look for the farm
            For FarmIndex = 0 To Customers(CustomerIndex).Farms.Count - 1
                If Customers(CustomerIndex).Farms(FarmIndex).Guid = FarmGuid Then
                    Return Customers(CustomerIndex).Farms(FarmIndex)
                End If
            Next
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Searches every customer and farm and returns the position of the first matching field within
    ''' its own farm's Fields list. It does not return which customer and farm that was, so the
    ''' index is only meaningful alongside those.
    ''' </summary>
    Public Shared Function GetFieldIndexFromGuid(ByVal FieldGuid As String) As Long
        For CustomerIndex = 0 To Customers.Count - 1
            'Loop through the farms
            For FarmIndex = 0 To Customers(CustomerIndex).Farms.Count - 1
                For FieldIndex = 0 To Customers(CustomerIndex).Farms(FarmIndex).Fields.Count - 1
                    If Customers(CustomerIndex).Farms(FarmIndex).Fields(FieldIndex).Guid = FieldGuid Then
                        Return FieldIndex
                    End If
                Next
            Next
        Next

        Return -1 'Not found
    End Function
    ''' <summary>
    ''' Both indexes must be valid positions, or Item throws ArgumentOutOfRangeException. The With
    ''' block and the loop bound refer to the same farm.
    ''' </summary>
    Public Shared Function GetFieldIndexByGuid(ByVal CustomerIndex As Long, ByVal FarmIndex As Long, ByVal FieldGuid As String) As Long

        With Customers.Item(CustomerIndex).Farms.Item(FarmIndex)
            For FieldIndex = 0 To Customers(CustomerIndex).Farms(FarmIndex).Fields.Count - 1
                If .Fields(FieldIndex).Guid = FieldGuid Then
                    Return FieldIndex
                End If
            Next
        End With

        Return -1 'Not found
    End Function

    ''' <summary>
    ''' Returns the first field whose Name matches exactly, so with duplicate names only the
    ''' earliest is found.
    ''' </summary>
    Public Shared Function GetFieldIndexByFieldName(ByVal CustomerIndex As Long, ByVal FarmIndex As Long, ByVal FieldName As String) As Long

        With Customers.Item(CustomerIndex).Farms.Item(FarmIndex)
            For FieldIndex = 0 To Customers(CustomerIndex).Farms(FarmIndex).Fields.Count - 1
                If .Fields(FieldIndex).Name = FieldName Then
                    Return FieldIndex
                End If
            Next
        End With

        Return -1 'Not found
    End Function

    ''' <summary>
    ''' Neither lookup result is checked before indexing. An unknown customer or farm guid gives -1
    ''' and the indexer throws, so both must already exist.
    ''' </summary>
    Public Shared Function CheckFieldNameExists(ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldName As String) As Boolean
        Dim CustomerIndex As Long = GetCustomerIndexFromGuid(CustomerGuid)
        Dim FarmIndex = GetFarmIndexFromGuid(CustomerGuid, FarmGuid)


        For FieldIndex = 0 To Customers(CustomerIndex).Farms(FarmIndex).Fields.Count - 1
            If Customers(CustomerIndex).Farms(FarmIndex).Fields(FieldIndex).Name = FieldName Then
                Return True
            End If
        Next

        'No exact field name match
        Return False

    End Function
    ''' <summary>
    ''' Returns the guid of the first field with this name, or an empty string when none matches.
    ''' </summary>
    Public Shared Function GetFieldGuidByFieldName(ByVal CustomerIndex As Long, ByVal FarmIndex As Long, ByVal FieldName As String) As String

        With Customers.Item(CustomerIndex).Farms.Item(FarmIndex)
            For FieldIndex = 0 To Customers(CustomerIndex).Farms(FarmIndex).Fields.Count - 1
                If .Fields(FieldIndex).Name = FieldName Then
                    Return .Fields(FieldIndex).Guid
                End If
            Next
        End With

        Return "" 'Not found
    End Function

    ''' <summary>
    ''' Looks up the customer, then the farm, then the field. Each level must match, or it falls
    ''' through to the "NoField" sentinel.
    ''' </summary>
    Public Shared Function GetFieldNameFromGuid(ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String) As String
        Dim CustomerIndex As Long = GetCustomerIndexFromGuid(CustomerGuid)
        If CustomerIndex <> -1 Then
            'OK we have a customer so let's look for the farm
            Dim FarmIndex As Long = GetFarmIndexFromGuid(CustomerGuid, FarmGuid)
            If FarmIndex <> -1 Then
                'OK we have a farm so let's look for the field
                With Customers.Item(CustomerIndex).Farms.Item(FarmIndex)
                    For FieldIndex = 0 To Customers(CustomerIndex).Farms(FarmIndex).Fields.Count - 1
                        If .Fields(FieldIndex).Guid = FieldGuid Then
                            Return .Fields(FieldIndex).Name
                        End If
                    Next
                End With
            End If
        End If
        'Not found
        Return "NoField"

    End Function

    ''' <summary>
    ''' Same three-level search as GetFieldNameFromGuid, returning the Field object or Nothing.
    ''' </summary>
    Public Shared Function GetFieldFromGuid(ByVal CustomerGuid As String, ByVal FarmGuid As String, ByVal FieldGuid As String) As Field
        Dim CustomerIndex As Long = GetCustomerIndexFromGuid(CustomerGuid)
        If CustomerIndex <> -1 Then
            'OK we have a customer so let's look for the farm
            Dim FarmIndex As Long = GetFarmIndexFromGuid(CustomerGuid, FarmGuid)
            If FarmIndex <> -1 Then
                'OK we have a farm so let's look for the field
                With Customers.Item(CustomerIndex).Farms.Item(FarmIndex)
                    For FieldIndex = 0 To Customers(CustomerIndex).Farms(FarmIndex).Fields.Count - 1
                        If .Fields(FieldIndex).Guid = FieldGuid Then
                            Return .Fields(FieldIndex)
                        End If
                    Next
                End With
            End If
        End If
        'Not found so return null
        Return Nothing

    End Function

    ''' <summary>
    ''' Appends a field to the farm at the given customer and farm positions, copying both size
    ''' values through unchanged, and returns the field's position in that farm's Fields.
    ''' </summary>
    Public Shared Function AddField(ByVal CustomerIndex As Integer, ByVal FarmIndex As Integer, _
                                    ByVal FieldName As String, ByVal FieldGuid As String, ByVal FieldSync As Integer, _
                                    ByVal sizeCustomer As Double, ByVal sizeCropArea As Double)
        Dim FieldToAdd As New Field
        FieldToAdd.Name = FieldName
        FieldToAdd.Guid = FieldGuid
        FieldToAdd.InCurrentView = True
        FieldToAdd.Sync = FieldSync
        FieldToAdd.sizeCustomer = sizeCustomer
        FieldToAdd.sizeCropArea = sizeCropArea
        Customers(CustomerIndex).Farms(FarmIndex).Fields.Add(FieldToAdd)
        Return Customers(CustomerIndex).Farms(FarmIndex).Fields.Count - 1 'Index of field added
    End Function

    ''' <summary>
    ''' Sets InCurrentView to True on every customer, farm and field, which undoes any filtering
    ''' that cleared those flags.
    ''' </summary>
    Public Shared Sub ResetAllInCurrentViewFlags()
        Dim CustomerIndex As Long
        Dim FarmIndex As Long
        Dim FieldIndex As Long

        For CustomerIndex = 0 To Customers.Count - 1
            Customers(CustomerIndex).InCurrentView = True
            'Loop through the farms
            For FarmIndex = 0 To Customers(CustomerIndex).Farms.Count - 1
                Customers(CustomerIndex).Farms(FarmIndex).InCurrentView = True

                'OK now let's add all the fields
                For FieldIndex = 0 To Customers(CustomerIndex).Farms(FarmIndex).Fields.Count - 1
                    Customers(CustomerIndex).Farms(FarmIndex).Fields(FieldIndex).InCurrentView = True

                Next

            Next
        Next


    End Sub

    ''' <summary>
    ''' Writes CurrentBoundary to boundary.xml as a "Boundary" operation, one point per boundary
    ''' entry in list order, passing longitude before latitude. A closing point appended by
    ''' CalcAreaOfCurrentBoundary is written as well.
    ''' </summary>
    Public Shared Sub BuildXmlFileForBoundary(ByVal CustomerIndex As Integer, ByVal FarmIndex As Integer, ByVal FieldIndex As Integer)
        Dim pwxml As New Alriria.Libraries.PWXML.Win32.PWXML
        ' The header IDs are the text "-1"; only the names come from the customer, farm and field
        ' at the given positions, which must all be valid.
        pwxml.PWXMLHeader.CustomerId = CStr(-1)
        pwxml.PWXMLHeader.CustomerName = CustomerData.Customers(CustomerIndex).CompanyName
        pwxml.PWXMLHeader.FarmId = CStr(-1)
        pwxml.PWXMLHeader.FarmName = CustomerData.Customers(CustomerIndex).Farms(FarmIndex).Name
        pwxml.PWXMLHeader.FieldId = CStr(-1)
        pwxml.PWXMLHeader.FieldName = CustomerData.Customers(CustomerIndex).Farms(FarmIndex).Fields(FieldIndex).Name
        pwxml.PWXMLHeader.OptypeId = 0
        pwxml.PWXMLHeader.OpTypeName = "Boundary"
        pwxml.PWXMLHeader.OpTypeTiedToForm = True


        'Loop through the boundary points
        For BoundaryIndex = 0 To CurrentBoundary.Count - 1
            'Add the point to the PWXML file 
            pwxml.AddPointToJob(CurrentBoundary(BoundaryIndex).Lng, CurrentBoundary(BoundaryIndex).Lat, 0, 0, 0, 0, 0, 0, "")
        Next

        'Now write it out
        pwxml.WriteXMLDataToDisk(FileHelper.DataFolder & "boundary.xml", "BBCore", True, "WT3")


    End Sub

    ''' <summary>
    ''' Writes SampleResults to sample.xml as a single point-value column named after Nutrient. Each
    ''' sample becomes a point at its longitude and latitude whose value is column 0.
    ''' </summary>
    Public Shared Sub BuildXmlFileForSamples(ByVal CustomerIndex As Integer, ByVal FarmIndex As Integer, ByVal FieldIndex As Integer, ByVal Nutrient As String)


        Dim pwxml As New Alriria.Libraries.PWXML.Win32.PWXML
        pwxml.PWXMLHeader.CustomerId = CStr(-1)
        pwxml.PWXMLHeader.CustomerName = CustomerData.Customers(CustomerIndex).CompanyName
        pwxml.PWXMLHeader.FarmId = CStr(-1)
        pwxml.PWXMLHeader.FarmName = CustomerData.Customers(CustomerIndex).Farms(FarmIndex).Name
        pwxml.PWXMLHeader.FieldId = CStr(-1)
        pwxml.PWXMLHeader.FieldName = CustomerData.Customers(CustomerIndex).Farms(FarmIndex).Fields(FieldIndex).Name
        pwxml.PWXMLHeader.OptypeId = Alriria.Libraries.PWXML.Win32.PWXMLOperationType.POINTVALUES
        pwxml.PWXMLHeader.OpTypeName = "PointValues"
        pwxml.PWXMLHeader.OpTypeTiedToForm = True

        'Add the column
        pwxml.AddPointValueColumn(Nutrient)

        'Loop through the boundary points
        Dim PointIndex As Integer
        ' A value is set only when Nutrient is exactly "P", "K", "Mg" or "pH". Any other name
        ' still adds a point for each sample, but with no value stored.
        For SampleIndex = 0 To SampleResults.Count - 1
            'Add the point to the PWXML file 
            PointIndex = pwxml.AddPointValuePoint(SampleResults(SampleIndex).Longitude, SampleResults(SampleIndex).Latitude)
            ' Values are rounded to one decimal place before writing, for example 23.46 becomes
            ' 23.5.
            If Nutrient = "P" Then pwxml.SetPointValueValue(PointIndex, 0, Math.Round(SampleResults(SampleIndex).SamplePValue, 1))
            If Nutrient = "K" Then pwxml.SetPointValueValue(PointIndex, 0, Math.Round(SampleResults(SampleIndex).SampleKValue, 1))
            If Nutrient = "Mg" Then pwxml.SetPointValueValue(PointIndex, 0, Math.Round(SampleResults(SampleIndex).SampleMgValue, 1))
            If Nutrient = "pH" Then pwxml.SetPointValueValue(PointIndex, 0, Math.Round(SampleResults(SampleIndex).SamplePhValue, 1))
        Next

        'Now write it out
        pwxml.WriteXMLDataToDisk(FileHelper.DataFolder & "sample.xml", "BBCore", True, "WT3")

    End Sub

    ''' <summary>
    ''' Seeds with the first sample's pH, so negative or large values are handled correctly, and
    ''' returns 0 only when there are no samples. The result is rounded to one decimal.
    ''' </summary>
    Public Shared Function CalcMinpHSampleValue() As Single
        CalcMinpHSampleValue = 0
        For SampleIndex = 0 To SampleResults.Count - 1
            If SampleIndex = 0 Then
                CalcMinpHSampleValue = SampleResults(SampleIndex).SamplePhValue
            Else
                CalcMinpHSampleValue = Math.Min(CalcMinpHSampleValue, SampleResults(SampleIndex).SamplePhValue)
            End If
        Next
        Return Math.Round(CalcMinpHSampleValue, 1)
    End Function
    Public Shared Function CalcMaxpHSampleValue() As Single
        CalcMaxpHSampleValue = 0
        For SampleIndex = 0 To SampleResults.Count - 1
            If SampleIndex = 0 Then
                CalcMaxpHSampleValue = SampleResults(SampleIndex).SamplePhValue
            Else
                CalcMaxpHSampleValue = Math.Max(CalcMaxpHSampleValue, SampleResults(SampleIndex).SamplePhValue)
            End If
        Next
        Return Math.Round(CalcMaxpHSampleValue, 1)
    End Function

    ''' <summary>
    ''' The sum is kept in a Single and divided by the count. With no samples this is 0/0, which
    ''' gives NaN, not 0. For example, 6.1, 6.4 and 6.6 sum to 19.1, and 19.1/3 = 6.366… rounds to
    ''' 6.4.
    ''' </summary>
    Public Shared Function CalcAveragepHSampleValue() As Single
        CalcAveragepHSampleValue = 0
        For SampleIndex = 0 To SampleResults.Count - 1
            CalcAveragepHSampleValue += SampleResults(SampleIndex).SamplePhValue
        Next
        Return Math.Round(CalcAveragepHSampleValue / SampleResults.Count, 1)
    End Function
    ''' <summary>
    ''' Same pattern as the pH minimum, applied to SamplePValue.
    ''' </summary>
    Public Shared Function CalcMinPSampleValue() As Single
        CalcMinPSampleValue = 0
        For SampleIndex = 0 To SampleResults.Count - 1
            If SampleIndex = 0 Then
                CalcMinPSampleValue = SampleResults(SampleIndex).SamplePValue
            Else
                CalcMinPSampleValue = Math.Min(CalcMinPSampleValue, SampleResults(SampleIndex).SamplePValue)
            End If
        Next
        Return Math.Round(CalcMinPSampleValue, 1)
    End Function

    ''' <summary>
    ''' Running maximum of SamplePValue seeded from the first sample, returning 0 for an empty list.
    ''' </summary>
    Public Shared Function CalcMaxPSampleValue() As Single
        CalcMaxPSampleValue = 0
        For SampleIndex = 0 To SampleResults.Count - 1
            If SampleIndex = 0 Then
                CalcMaxPSampleValue = SampleResults(SampleIndex).SamplePValue
            Else
                CalcMaxPSampleValue = Math.Max(CalcMaxPSampleValue, SampleResults(SampleIndex).SamplePValue)
            End If
        Next
        Return Math.Round(CalcMaxPSampleValue, 1)
    End Function

    ''' <summary>
    ''' Mean of SamplePValue; an empty SampleResults gives NaN.
    ''' </summary>
    Public Shared Function CalcAveragePSampleValue() As Single
        CalcAveragePSampleValue = 0
        For SampleIndex = 0 To SampleResults.Count - 1
            CalcAveragePSampleValue += SampleResults(SampleIndex).SamplePValue
        Next
        Return Math.Round(CalcAveragePSampleValue / SampleResults.Count, 1)
    End Function
    ''' <summary>
    ''' Minimum of SampleKValue, using the first sample as the seed.
    ''' </summary>
    Public Shared Function CalcMinKSampleValue() As Single
        CalcMinKSampleValue = 0
        For SampleIndex = 0 To SampleResults.Count - 1
            If SampleIndex = 0 Then
                CalcMinKSampleValue = SampleResults(SampleIndex).SampleKValue
            Else
                CalcMinKSampleValue = Math.Min(CalcMinKSampleValue, SampleResults(SampleIndex).SampleKValue)
            End If
        Next
        Return Math.Round(CalcMinKSampleValue, 1)
    End Function

    ''' <summary>
    ''' Maximum of SampleKValue, 0 when there are no samples.
    ''' </summary>
    Public Shared Function CalcMaxKSampleValue() As Single
        CalcMaxKSampleValue = 0
        For SampleIndex = 0 To SampleResults.Count - 1
            If SampleIndex = 0 Then
                CalcMaxKSampleValue = SampleResults(SampleIndex).SampleKValue
            Else
                CalcMaxKSampleValue = Math.Max(CalcMaxKSampleValue, SampleResults(SampleIndex).SampleKValue)
            End If
        Next
        Return Math.Round(CalcMaxKSampleValue, 1)
    End Function

    ''' <summary>
    ''' Mean of SampleKValue rounded to one decimal; an empty list gives NaN.
    ''' </summary>
    Public Shared Function CalcAverageKSampleValue() As Single
        CalcAverageKSampleValue = 0
        For SampleIndex = 0 To SampleResults.Count - 1
            CalcAverageKSampleValue += SampleResults(SampleIndex).SampleKValue
        Next
        Return Math.Round(CalcAverageKSampleValue / SampleResults.Count, 1)
    End Function
    ''' <summary>
    ''' Minimum of SampleMgValue, using the first sample as the seed.
    ''' </summary>
    Public Shared Function CalcMinMgSampleValue() As Single
        CalcMinMgSampleValue = 0
        For SampleIndex = 0 To SampleResults.Count - 1
            If SampleIndex = 0 Then
                CalcMinMgSampleValue = SampleResults(SampleIndex).SampleMgValue
            Else
                CalcMinMgSampleValue = Math.Min(CalcMinMgSampleValue, SampleResults(SampleIndex).SampleMgValue)
            End If
        Next
        Return Math.Round(CalcMinMgSampleValue, 1)
    End Function

    ''' <summary>
    ''' Maximum of SampleMgValue, 0 when there are no samples.
    ''' </summary>
    Public Shared Function CalcMaxMgSampleValue() As Single
        CalcMaxMgSampleValue = 0
        For SampleIndex = 0 To SampleResults.Count - 1
            If SampleIndex = 0 Then
                CalcMaxMgSampleValue = SampleResults(SampleIndex).SampleMgValue
            Else
                CalcMaxMgSampleValue = Math.Max(CalcMaxMgSampleValue, SampleResults(SampleIndex).SampleMgValue)
            End If
        Next
        Return Math.Round(CalcMaxMgSampleValue, 1)
    End Function

    ''' <summary>
    ''' Mean of SampleMgValue rounded to one decimal; an empty list gives NaN.
    ''' </summary>
    Public Shared Function CalcAverageMgSampleValue() As Single
        CalcAverageMgSampleValue = 0
        For SampleIndex = 0 To SampleResults.Count - 1
            CalcAverageMgSampleValue += SampleResults(SampleIndex).SampleMgValue
        Next
        Return Math.Round(CalcAverageMgSampleValue / SampleResults.Count, 1)
    End Function

    ''' <summary>
    ''' Appends without checking for an existing guid or name and returns the new index as Object.
    ''' </summary>
    Public Shared Function AddVehicle(ByVal VehicleName As String, ByVal VehicleRegistration As String, ByVal VehicleGuid As String)
        Dim vehicleToAdd As New Vehicle
        vehicleToAdd.Name = VehicleName
        vehicleToAdd.Registration = VehicleRegistration
        vehicleToAdd.Guid = VehicleGuid
        Vehicles.Add(vehicleToAdd)
        Return Vehicles.Count - 1
    End Function

    ''' <summary>
    ''' Looks up by guid and changes only name and registration. An unknown guid is silently
    ''' ignored.
    ''' </summary>
    Public Shared Sub EditVehicle(ByVal VehicleName As String, ByVal VehicleRegistration As String, ByVal VehicleGuid As String)
        Dim ToEdit As Integer = FindVehicleIndexByGuid(VehicleGuid)
        If ToEdit <> -1 Then
            Vehicles.Item(ToEdit).Name = VehicleName
            Vehicles.Item(ToEdit).Registration = VehicleRegistration
        End If

    End Sub
    ''' <summary>
    ''' Exact name match; the first of any duplicates wins, and -1 means not found.
    ''' </summary>
    Public Shared Function FindVehicleIndexByName(ByVal VehicleName As String) As Integer
        For VehicleIndex = 0 To Vehicles.Count - 1
            If Vehicles(VehicleIndex).Name = VehicleName Then
                Return VehicleIndex 'Already existed
            End If
        Next
        Return -1
    End Function

    Public Shared Function FindVehicleIndexByGuid(ByVal VehicleGuid As String) As Integer
        For VehicleIndex = 0 To Vehicles.Count - 1
            If Vehicles(VehicleIndex).Guid = VehicleGuid Then
                Return VehicleIndex 'Already existed
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Removing shifts the index of every later vehicle down by one, so indexes held elsewhere may
    ''' then point at a different vehicle.
    ''' </summary>
    Public Shared Sub DeleteVehicle(ByVal VehicleGuid As String)
        Dim ToDelete As Integer = FindVehicleIndexByGuid(VehicleGuid)
        If ToDelete <> -1 Then
            Vehicles.RemoveAt(ToDelete)
        End If

    End Sub

    ''' <summary>
    ''' Appends without a duplicate check and returns the new position as Object.
    ''' </summary>
    Public Shared Function AddOperator(ByVal OperatorName As String, ByVal OperatorGuid As String)
        Dim operatorToAdd As New OperatorName
        operatorToAdd.Name = OperatorName
        operatorToAdd.Guid = OperatorGuid
        Operators.Add(operatorToAdd)
        Return Operators.Count - 1
    End Function

    ''' <summary>
    ''' Renames the operator with this guid; an unknown guid is silently ignored.
    ''' </summary>
    Public Shared Sub EditOperator(ByVal OperatorName As String, ByVal OperatorGuid As String)
        Dim ToEdit As Integer = FindOperatorIndexByGuid(OperatorGuid)
        If ToEdit <> -1 Then
            Operators.Item(ToEdit).Name = OperatorName
        End If

    End Sub
    Public Shared Function FindOperatorIndexByName(ByVal OperatorName As String) As Integer
        For OperatorIndex = 0 To Operators.Count - 1
            If Operators(OperatorIndex).Name = OperatorName Then
                Return OperatorIndex 'Already existed
            End If
        Next
        Return -1
    End Function

    Public Shared Function FindOperatorIndexByGuid(ByVal OperatorGuid As String) As Integer
        For OperatorIndex = 0 To Operators.Count - 1
            If Operators(OperatorIndex).Guid = OperatorGuid Then
                Return OperatorIndex 'Already existed
            End If
        Next
        Return -1
    End Function

    Public Shared Sub DeleteOperator(ByVal OperatorGuid As String)
        Dim ToDelete As Integer = FindOperatorIndexByGuid(OperatorGuid)
        If ToDelete <> -1 Then
            Operators.RemoveAt(ToDelete)
        End If

    End Sub

    ''' <summary>
    ''' Job types are keyed by the caller-supplied id, not a guid. Nothing stops two entries from
    ''' sharing an id.
    ''' </summary>
    Public Shared Function AddJobType(ByVal Name As String, ByVal Id As Integer)
        Dim JobTypeToAdd As New JobType
        JobTypeToAdd.Name = Name
        JobTypeToAdd.id = Id
        JobTypes.Add(JobTypeToAdd)
        Return JobTypes.Count - 1
    End Function
    Public Shared Function FindJobTypesIndexByName(ByVal JobTypesName As String) As Integer
        For JobTypeIndex = 0 To JobTypes.Count - 1
            If JobTypes(JobTypeIndex).Name = JobTypesName Then
                Return JobTypeIndex 'Already existed
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' List.FindIndex gives the first job type with this id, or -1. Only its Name changes.
    ''' </summary>
    Public Shared Sub EditJobType(ByVal JobType As String, ByVal Id As Integer)
        Dim ToEdit As Integer = JobTypes.FindIndex(Function(t) t.id = Id)
        If ToEdit <> -1 Then
            JobTypes.Item(ToEdit).Name = JobType
        End If

    End Sub

    ''' <summary>
    ''' Appends an implement with its width and switch value and returns its position, with no
    ''' duplicate check.
    ''' </summary>
    Public Shared Function AddImplement(ByVal ImplementName As String, ByVal ImplementWidth As Single, ByVal ImplementSwitch As Short, ByVal ImplementGuid As String)
        Dim ImplementToAdd As New Implement
        ImplementToAdd.Name = ImplementName
        ImplementToAdd.Width = ImplementWidth
        ImplementToAdd.Switch = ImplementSwitch
        ImplementToAdd.Guid = ImplementGuid
        ImplementList.Add(ImplementToAdd)
        Return ImplementList.Count - 1
    End Function
    ''' <summary>
    ''' Updates name, width and switch of the implement with this guid and leaves its Guid
    ''' unchanged.
    ''' </summary>
    Public Shared Sub EditImplement(ByVal ImplementName As String, ByVal ImplementWidth As Single, ByVal ImplementSwitch As Short, ByVal ImplementGuid As String)
        Dim ToEdit As Integer = FindImplementIndexByGuid(ImplementGuid)
        If ToEdit <> -1 Then
            ImplementList(ToEdit).Name = ImplementName
            ImplementList(ToEdit).Width = ImplementWidth
            ImplementList(ToEdit).Switch = ImplementSwitch
        End If

    End Sub
    Public Shared Function FindImplementIndexByName(ByVal ImplementName As String) As Integer
        For ImplementIndex = 0 To ImplementList.Count - 1
            If ImplementList(ImplementIndex).Name = ImplementName Then
                Return ImplementIndex 'Already existed
            End If
        Next
        Return -1
    End Function

    Public Shared Function FindImplementIndexByGuid(ByVal ImplementGuid As String) As Integer
        For ImplementIndex = 0 To ImplementList.Count - 1
            If ImplementList(ImplementIndex).Guid = ImplementGuid Then
                Return ImplementIndex 'Already existed
            End If
        Next
        Return -1
    End Function

    Public Shared Sub DeleteImplement(ByVal ImplementGuid As String)
        Dim ToDelete As Integer = FindImplementIndexByGuid(ImplementGuid)
        If ToDelete <> -1 Then
            ImplementList.RemoveAt(ToDelete)
        End If

    End Sub

    ''' <summary>
    ''' Stores the type, tracking and model values as passed. It starts the device at X = 0 and Y =
    ''' 0 until UpdateDeviceLocation reports a position.
    ''' </summary>
    Public Shared Function AddDevice(ByVal DeviceName As String, ByVal DeviceType As Short, _
                              ByVal DeviceTrack As Short, ByVal DeviceModel As Short, ByVal DeviceGuid As String)
        Dim DeviceToAdd As New Device
        DeviceToAdd.Name = DeviceName
        DeviceToAdd.DeviceType = DeviceType
        DeviceToAdd.TrackingEnabled = DeviceTrack
        DeviceToAdd.DeviceBlackBoxModel = DeviceModel
        DeviceToAdd.Guid = DeviceGuid
        DeviceToAdd.X = 0
        DeviceToAdd.Y = 0
        Devices.Add(DeviceToAdd)
        Return Devices.Count - 1
    End Function

    ''' <summary>
    ''' Changes only the descriptive fields. Position, speed and the job details set by the Update*
    ''' methods stay as they were.
    ''' </summary>
    Public Shared Sub EditDevice(ByVal DeviceName As String, ByVal DeviceGuid As String, ByVal DeviceTypeId As Short, _
                              ByVal DeviceTrack As Short, ByVal DeviceModel As Short)
        Dim ToEdit As Integer = FindDeviceIndexByGuid(DeviceGuid)
        If ToEdit <> -1 Then
            Devices.Item(ToEdit).Name = DeviceName
            Devices.Item(ToEdit).DeviceType = DeviceTypeId
            Devices.Item(ToEdit).TrackingEnabled = DeviceTrack
            Devices.Item(ToEdit).DeviceBlackBoxModel = DeviceModel

        End If

    End Sub
    Public Shared Sub DeleteDevice(ByVal DeviceGuid As String)
        Dim ToDelete As Integer = FindDeviceIndexByGuid(DeviceGuid)
        If ToDelete <> -1 Then
            Devices.RemoveAt(ToDelete)
        End If

    End Sub

    ''' <summary>
    ''' Returns the index as text, or an empty string when no device has this name, so callers must
    ''' convert the result back to a number.
    ''' </summary>
    Public Shared Function FindDeviceIndexByName(ByVal DeviceName As String) As String
        For DeviceIndex = 0 To Devices.Count - 1
            If Devices(DeviceIndex).Name = DeviceName Then
                Return CStr(DeviceIndex) 'Already existed
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Returns the device name, or the string "-1" when the guid is unknown.
    ''' </summary>
    Public Shared Function FindDeviceNameByGuid(ByVal DeviceGuid As String) As String
        For DeviceIndex = 0 To Devices.Count - 1
            If Devices(DeviceIndex).Guid = DeviceGuid Then
                Return Devices(DeviceIndex).Name 'Already existed
            End If
        Next
        Return CStr(-1)
    End Function
    Public Shared Function FindDeviceIndexByGuid(ByVal DeviceGuid As String) As Integer
        For DeviceIndex = 0 To Devices.Count - 1
            If Devices(DeviceIndex).Guid = DeviceGuid Then
                Return DeviceIndex 'Already existed
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Overwrites every live telemetry field of the matching device in one go. An unknown guid
    ''' means the update is dropped without any error.
    ''' </summary>
    Public Shared Sub UpdateDeviceLocation(ByVal DeviceGuid As String, ByVal speed As Double, ByVal heading As Double, _
                                           ByVal x As Double, ByVal y As Double, ByVal other As String, ByVal lastupdate As DateTime, _
                                           ByVal target As Double, ByVal actual As Double, ByVal positiontrail As String)
        Dim ToEdit As Integer = FindDeviceIndexByGuid(DeviceGuid)
        If ToEdit <> -1 Then
            Devices.Item(ToEdit).Speed = speed
            Devices.Item(ToEdit).Heading = heading
            Devices.Item(ToEdit).X = x
            Devices.Item(ToEdit).Y = y
            Devices.Item(ToEdit).Other = other
            Devices.Item(ToEdit).LastUpdated = lastupdate
            Devices.Item(ToEdit).TargetRate = target
            Devices.Item(ToEdit).ActualRate = actual
            Devices.Item(ToEdit).PositionTrail = positiontrail
        End If
    End Sub
    ''' <summary>
    ''' Stores the job context reported for a device as plain names. Nothing checks that these match
    ''' entries in the customer, vehicle, operator or implement lists.
    ''' </summary>
    Public Shared Sub UpdateDeviceInfo(ByVal DeviceGuid As String, ByVal farmname As String, ByVal fieldname As String, _
                                       ByVal vehiclename As String, ByVal operatorname As String, ByVal implement As String, _
                                       ByVal implementwidth As Double, ByVal jobfilename As String)
        Dim ToEdit As Integer = FindDeviceIndexByGuid(DeviceGuid)
        If ToEdit <> -1 Then
            Devices.Item(ToEdit).Farm = farmname
            Devices.Item(ToEdit).Field = fieldname
            Devices.Item(ToEdit).Vehicle = vehiclename
            Devices.Item(ToEdit).OperatorName = operatorname
            Devices.Item(ToEdit).Implement = implement
            Devices.Item(ToEdit).ImplementWidth = implementwidth
            Devices.Item(ToEdit).JobFilename = jobfilename
        End If
    End Sub


    ''' <summary>
    ''' Appends a job that carries its customer, farm and field names but leaves CanIBeDeleted
    ''' unset. There is no check for a duplicate JobGuid.
    ''' </summary>
    Public Shared Sub AddJobAndCustomerFarmField(ByVal JobGuid As String, ByVal OperatorName As String, _
                             ByVal OperationType As String, ByVal LayerName As String, ByVal EndOfJob As DateTime, ByVal OperationTypeId As Long, _
                             ByVal JobSizeHa As Double, ByVal CreateDate As DateTime, ByVal XMLFilename As String, _
                             ByVal CustomerName As String, ByVal FarmName As String, ByVal FieldName As String)

        Dim tempJob As New Job
        tempJob.Guid = JobGuid
        tempJob.OperatorName = OperatorName
        tempJob.OperationType = OperationType
        tempJob.OperationTypeId = OperationTypeId
        tempJob.LayerName = LayerName
        tempJob.EndOfJob = EndOfJob
        tempJob.JobSize = JobSizeHa
        tempJob.CreationDate = CreateDate
        tempJob.XMLFilename = XMLFilename
        tempJob.CustomerName = CustomerName
        tempJob.FarmName = FarmName
        tempJob.FieldName = FieldName
        Jobs.Add(tempJob)
    End Sub


    ''' <summary>
    ''' Like AddJobAndCustomerFarmField, except that it sets CanIBeDeleted and leaves the customer,
    ''' farm and field names unset.
    ''' </summary>
    Public Shared Sub AddJob(ByVal JobGuid As String, ByVal OperatorName As String, _
                             ByVal OperationType As String, ByVal LayerName As String, ByVal EndOfJob As DateTime, ByVal OperationTypeId As Long, _
                             ByVal JobSizeHa As Double, ByVal CreateDate As DateTime, ByVal XMLFilename As String, ByVal CanIDelete As Boolean)


        Dim tempJob As New Job
        tempJob.Guid = JobGuid
        tempJob.OperatorName = OperatorName
        tempJob.OperationType = OperationType
        tempJob.OperationTypeId = OperationTypeId
        tempJob.LayerName = LayerName
        tempJob.EndOfJob = EndOfJob
        tempJob.JobSize = JobSizeHa
        tempJob.CreationDate = CreateDate
        tempJob.XMLFilename = XMLFilename
        tempJob.CanIBeDeleted = CanIDelete
        Jobs.Add(tempJob)
    End Sub

    ''' <summary>
    ''' Returns the first matching position as a Long, or -1.
    ''' </summary>
    Public Shared Function FindJobIndexByGuid(ByVal JobGuid As String) As Long
        For JobIndex = 0 To Jobs.Count - 1
            If Jobs(JobIndex).Guid = JobGuid Then
                Return JobIndex 'Already existed
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Returns the Job object itself, so changes made by the caller affect the entry in Jobs.
    ''' </summary>
    Public Shared Function FindJobByGuid(ByVal JobGuid As String) As Job
        For JobIndex = 0 To Jobs.Count - 1
            If Jobs(JobIndex).Guid = JobGuid Then
                Return Jobs(JobIndex) 'Already existed
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Appends a sample plan and returns its index as Object. The displayed JobName is built from
    ''' the date, formatted with the current culture's short date pattern.
    ''' </summary>
    Public Shared Function AddSamplePlan(ByVal FieldGuid As String, ByVal JobId As Long, ByVal JobDate As DateTime, ByVal JobType As Integer, ByVal NumSamples As Long, ByVal ZoneMapGuid As String)
        Dim PlanToAdd As New SamplePlan
        ' PlanIndex equals the position the plan is about to take, and matches the returned value
        ' only while nothing removes or reorders entries in SamplePlans.
        PlanToAdd.PlanIndex = SamplePlans.Count
        PlanToAdd.FieldGuid = FieldGuid
        PlanToAdd.JobId = JobId
        PlanToAdd.Type = JobType
        PlanToAdd.JobDate = JobDate
        PlanToAdd.NumSamples = NumSamples
        PlanToAdd.ZoneMapJobGuid = ZoneMapGuid

        ' A JobType of 0 labels the plan "Grid", and every other value labels it "Zone".
        If JobType = 0 Then
            PlanToAdd.JobName = JobDate.ToShortDateString & " - Grid"
        Else
            PlanToAdd.JobName = JobDate.ToShortDateString & " - Zone"
        End If


        SamplePlans.Add(PlanToAdd)
        Return SamplePlans.Count - 1
    End Function


End Class
