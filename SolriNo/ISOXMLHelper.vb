' Converts variable-rate application jobs, read through the PWXML library, into one ISO 11783 task
' data set. The set is a TASKDATA.XML document plus one binary grid file per task, and it can be
' zipped at the end. ConvertPWXMLVRTToISOXMLTaskDataFile builds a single ISODefsXML document and
' calls AddVRTJobToISOXML for each job. That routine finds or adds the customer, farm and
' partfield, creates the task and its grid, derives the distinct rates and treatment zones, and
' writes the grid file before storing the task. The document is passed ByRef through every helper,
' which grow its arrays with ReDim Preserve and build IDs such as "CTR2" or "TSK0" from array
' positions. AddGrid sets two shared grid sizes that BuildBinaryFile then reads, so it must run
' first for each task.
Imports System.IO
Imports Alriria.Libraries.IsoXml.Win32
Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.PWXML.Win32
Imports System.Math
''' <summary>
''' Every member is Shared, and ConvertPWXMLVRTToISOXMLTaskDataFile is the only public one, so a
''' whole export runs through that call.
''' </summary>
Public Class ISOXMLHelper
    ''' <summary>
    ''' Column count of the grid being built. AddGrid resets it to 100 and then scales it by the
    ''' field's east/north ratio, and BuildBinaryFile uses it as the inner loop bound. Because it is
    ''' shared, it holds the value from the most recent AddGrid call.
    ''' </summary>
    Private Shared XGRIDCELLS As Double = 100
    ''' <summary>
    ''' Row count of the grid. AddGrid resets it to 100 and never scales it, so every grid made here
    ''' has 100 rows.
    ''' </summary>
    Private Shared YGRIDCELLS As Double = 100
    ''' <summary>
    ''' Returns the CustomerId whose designator equals the job header's customer name, and appends a
    ''' new customer when none matches. An empty customer name returns "" and adds nothing;
    ''' CheckFarm and InitTask read that as "no customer link".
    ''' </summary>
    Private Shared Function CheckCustomer(ByRef isoXml As ISODefsXML, ByRef pwxmlFile As PWXML) As String
        Dim customerID As String = ""
        If pwxmlFile.PWXMLHeader.CustomerName = "" Then
            Return customerID
        Else
            ' add customer name information to file.
            Dim customerindex As Integer = -1
            ' The loop does not stop at a match, so when designators repeat, the last matching
            ' index is the one used.
            Dim custindex As Object
            If (isoXml.ISO11783_TaskData.Customers IsNot Nothing) Then
                For custindex = 0 To isoXml.ISO11783_TaskData.Customers.Length - 1
                    If (isoXml.ISO11783_TaskData.Customers(custindex).CustomerDesignator = pwxmlFile.PWXMLHeader.CustomerName) Then
                        customerindex = custindex
                    End If
                Next custindex
            End If
            ' When no customer matched, the array grows by one slot and the ID is "CTR" plus the
            ' new index. For example, with two customers already stored the new one sits at index
            ' 2 with ID "CTR2".
            If (customerindex = -1) Then
                ' find first empty slot (should be first.)
                If isoXml.ISO11783_TaskData.Customers Is Nothing Then
                    ReDim Preserve isoXml.ISO11783_TaskData.Customers(0)
                Else
                    ReDim Preserve isoXml.ISO11783_TaskData.Customers(isoXml.ISO11783_TaskData.Customers.Length)
                End If
                isoXml.ISO11783_TaskData.Customers(isoXml.ISO11783_TaskData.Customers.Length - 1).CustomerDesignator = pwxmlFile.PWXMLHeader.CustomerName
                isoXml.ISO11783_TaskData.Customers(isoXml.ISO11783_TaskData.Customers.Length - 1).CustomerId = "CTR" & Convert.ToString(isoXml.ISO11783_TaskData.Customers.Length - 1)
                customerID = isoXml.ISO11783_TaskData.Customers(isoXml.ISO11783_TaskData.Customers.Length - 1).CustomerId
            Else
                customerID = isoXml.ISO11783_TaskData.Customers(customerindex).CustomerId
            End If
            Return customerID
        End If
    End Function
    ''' <summary>
    ''' Returns the FarmId for the header's farm name, adding a farm linked to customerId when no
    ''' designator matches. A match is found by parsing the numeric suffix of the stored FarmId and
    ''' using that number as an array index.
    ''' </summary>
    Private Shared Function CheckFarm(ByRef isoXml As ISODefsXML, ByRef pwxmlFile As PWXML, customerId As String) As String
        ' farm designator is in the isoDef file
        ' so see if the farm designator is in the file
        Dim farmindex As Integer = -1
        Dim storefarmid As String = ""
        Dim findex As Integer
        ' When there are no farms, a one-element array is created so the empty-slot test below has
        ' an entry to examine.
        If isoXml.ISO11783_TaskData.Farms IsNot Nothing Then
            For findex = 0 To isoXml.ISO11783_TaskData.Farms.Length - 1
                If isoXml.ISO11783_TaskData.Farms(findex).FarmDesignator = pwxmlFile.PWXMLHeader.FarmName Then
                    farmindex = Convert.ToInt32(isoXml.ISO11783_TaskData.Farms(findex).FarmId.Substring(3))
                End If
            Next findex
        Else
            ' no farms define add first farm array element
            ReDim Preserve isoXml.ISO11783_TaskData.Farms(0)
        End If
        ' For a new farm, a last slot with an empty FarmId is reused; otherwise a slot is
        ' appended. For example, two filled farms give index 2, ID "FRM2" and a three-element
        ' array.
        If (farmindex = -1) Then
            ' find  empty slot (should be first.)
            If isoXml.ISO11783_TaskData.Farms(isoXml.ISO11783_TaskData.Farms.Length - 1).FarmId = "" Then
                farmindex = isoXml.ISO11783_TaskData.Farms.Length - 1
            Else
                farmindex = isoXml.ISO11783_TaskData.Farms.Length
            End If
            Dim NewFarm As New Alriria.Libraries.IsoXml.Win32.Farm
            storefarmid = "FRM" & farmindex.ToString
            NewFarm.FarmId = storefarmid
            NewFarm.FarmDesignator = pwxmlFile.PWXMLHeader.FarmName
            ' CheckCustomer returns "" when the header has no customer name, and in that case the
            ' farm gets no customer reference.
            If customerId <> "" Then
                ' link farm to customer as needed.
                NewFarm.CustomeridRef = customerId
            End If
            ' ReDim Preserve keeps the existing farms. When the last slot is reused, the size
            ' stays the same.
            ReDim Preserve isoXml.ISO11783_TaskData.Farms(farmindex)
            isoXml.ISO11783_TaskData.Farms(farmindex) = NewFarm
        Else
            storefarmid = isoXml.ISO11783_TaskData.Farms(farmindex).FarmId
        End If
        Return storefarmid
    End Function
    ''' <summary>
    ''' Follows the same find-or-append pattern as CheckFarm, using the "PFD" prefix. It also sets
    ''' the task's PartfieldIdRef in both branches, and for a new partfield it attaches the boundary
    ''' polygon. It returns the new ID, or "" when an existing partfield matched, because storepfid
    ''' is only set in the new branch.
    ''' </summary>
    Private Shared Function CheckField(ByRef isoXml As ISODefsXML, ByRef pwxmlFile As PWXML, customerId As String, farmId As String, ByRef isotask As Task, boundaryFilename As String) As String
        Dim partfieldindex As Long = -1
        Dim pfindex As Integer
        Dim storepfid As String = ""
        If isoXml.ISO11783_TaskData.Partfields IsNot Nothing Then
            For pfindex = 0 To isoXml.ISO11783_TaskData.Partfields.Length - 1
                If isoXml.ISO11783_TaskData.Partfields(pfindex).PartfieldDesignator = pwxmlFile.PWXMLHeader.FieldName Then
                    partfieldindex = Convert.ToInt32(isoXml.ISO11783_TaskData.Partfields(pfindex).PartfieldId.Substring(3))
                End If
            Next pfindex
        Else
            ' no partfields defined add first array element
            ReDim Preserve isoXml.ISO11783_TaskData.Partfields(0)
        End If
        If (partfieldindex = -1) Then
            ' find  empty slot (should be first.)
            If isoXml.ISO11783_TaskData.Partfields(isoXml.ISO11783_TaskData.Partfields.Length - 1).PartfieldId = "" Then
                partfieldindex = isoXml.ISO11783_TaskData.Partfields.Length - 1
            Else
                partfieldindex = isoXml.ISO11783_TaskData.Partfields.Length
            End If
            Dim newpf As New Partfield
            storepfid = "PFD" & partfieldindex.ToString
            newpf.PartfieldId = storepfid
            newpf.PartfieldDesignator = pwxmlFile.PWXMLHeader.FieldName
            ' The area computed from the job's polygon goes through Convert.ToInt32, which rounds
            ' to the nearest whole number (halves go to the even neighbour), and is then stored as
            ' text.
            newpf.PartfieldArea = Convert.ToInt32(pwxmlFile.CalcAreaOfPolygon()).ToString
            newpf.FarmIdRef = farmId
            ' link partfield to customer as needed.
            newpf.CustomerIdRef = customerId
            ' The boundary comes from a separate file. If that file fails to load, the partfield
            ' has no polygon.
            AddBoundary(newpf, boundaryFilename)

            ReDim Preserve isoXml.ISO11783_TaskData.Partfields(partfieldindex)
            isoXml.ISO11783_TaskData.Partfields(partfieldindex) = newpf
            ' Task needs link to partfield so add here as we know name.
            isotask.PartfieldIdRef = newpf.PartfieldId
        Else
            isotask.PartfieldIdRef = "PFD" & partfieldindex.ToString
        End If
        Return storepfid
    End Function
    ' Add a boundary to the PartField - it reads the points from a PWXMLFile 
    'and adds the point data to the end of the ISOXMLFile
    Private Shared Sub AddBoundary(ByRef pf As Partfield, BoundaryXMLFilename As String)
        ' Loads the boundary job and closes its ring if needed. It then turns each point whose
        ' longitude is not "0" into a border point and stores the result as the only linestring of
        ' the partfield's only polygon, replacing any polygons already there.
        Dim dPoint As Point
        Dim bdryPF As New PWXML()
        ' When the file does not load, pf is left unchanged.
        If bdryPF.LoadXMLFile(BoundaryXMLFilename) Then
            bdryPF.ReadWholeJob()
            Dim pwxmlPoint As PWXMLPointType
            Dim boundaryPolygon As New Alriria.Libraries.IsoXml.Win32.Polygon()
            Dim boundaryLine As New Linestring()
            boundaryPolygon.PolygonType = "1" 'should be a PF boundary
            boundaryLine.LinestringType = "1" 'should be a PF boundary
            ' Duplicate first point to make last point to close polygon 
            If ((bdryPF.PWXMLPoints(0).Longitude <> bdryPF.PWXMLPoints(bdryPF.PWXMLPointCount - 1).Longitude) Or (bdryPF.PWXMLPoints(0).Latitude <> bdryPF.PWXMLPoints(bdryPF.PWXMLPointCount - 1).Latitude)) Then
                ' When the first and last points differ, a copy of the first point is appended so
                ' the ring ends where it starts. After this, PWXMLPointCount - 1 refers to the
                ' closing point.
                bdryPF.AddPointToJob(bdryPF.PWXMLPoints(0).Longitude, bdryPF.PWXMLPoints(0).Latitude, "0", bdryPF.PWXMLPoints(0).GridX, bdryPF.PWXMLPoints(0).GridY, bdryPF.PWXMLPoints(0).Speed, 0, 0, "")
            End If
            Dim ofLastpoint
            ' This checks the final element of the points array by its Length, while the bounds
            ' use PWXMLPointCount. If that final element has longitude "0", the loop stops one
            ' point earlier; for example, a count of 10 gives a last index of 8 instead of 9.
            If bdryPF.PWXMLPoints(bdryPF.PWXMLPoints.Length - 1).Longitude = "0" Then
                ofLastpoint = bdryPF.PWXMLPointCount - 2
            Else
                ofLastpoint = bdryPF.PWXMLPointCount - 1
            End If
            Dim counter As Object
            ' The array is sized for every index up to ofLastpoint. Points with longitude "0" are
            ' skipped and pointcounter only advances on kept points, so any unfilled entries
            ' remain at the end.
            Dim xPoint(ofLastpoint) As Point
            Dim pointcounter As Integer = 0
            For counter = 0 To ofLastpoint
                pwxmlPoint = bdryPF.PWXMLPoints(counter)
                If (pwxmlPoint.Longitude <> "0") Then
                    dPoint = New Point
                    dPoint.PointType = "2" ' border
                    ' North takes the latitude and east takes the longitude.
                    dPoint.PositionNorth = pwxmlPoint.Latitude
                    dPoint.PositionEast = pwxmlPoint.Longitude
                    xPoint(pointcounter) = dPoint
                    pointcounter += 1
                End If
            Next counter

            ' ReDim without Preserve throws away any earlier polygons, so the partfield ends up
            ' with exactly one boundary polygon.
            ReDim pf.Polygons(0)
            pf.Polygons(0) = boundaryPolygon
            ReDim pf.Polygons(0).Linestrings(0)
            boundaryLine.Points = xPoint
            pf.Polygons(0).Linestrings(0) = boundaryLine

        End If
    End Sub
    ' Add the VPN declaration in the ISOXML file
    Private Shared Sub AddVPN(ByRef isoXml As ISODefsXML, Offset As String, Scale As String, NumberOfDecimals As String, UnitDesignator As String)
        ' The ID comes from the current count, so the first presentation is "VPN0". The treatment
        ' zones refer to "VPN0" by that exact string, which means this must be the first
        ' presentation added to the document.
        Dim cnt As Integer = 0
        If isoXml.ISO11783_TaskData.ValuePresentations IsNot Nothing Then
            cnt = isoXml.ISO11783_TaskData.ValuePresentations.Count
        End If
        Dim vpN As New ValuePresentation
        vpN.ValuePresentationId = "VPN" & cnt.ToString
        vpN.Offset = Offset
        vpN.Scale = Scale
        vpN.NumberOfDecimals = NumberOfDecimals
        vpN.UnitDesignator = UnitDesignator
        ReDim Preserve isoXml.ISO11783_TaskData.ValuePresentations(cnt)
        isoXml.ISO11783_TaskData.ValuePresentations(cnt) = vpN
    End Sub
    ' pwxmlFile is good we have use the function before messing with it.
    Private Shared Function CalculateRates(pwxmlfile As PWXML, multiplier As Int16) As List(Of Double)
        ' Builds a sorted list of the distinct Rates(0) * multiplier values across all
        ' prescription polygons, always including 0. For example, rates 120, 80 and 120 with
        ' multiplier 1 give [0, 80, 120]; with multiplier 100 they give [0, 8000, 12000]. For grid
        ' type 1, each value's position plus one becomes its treatment zone code.
        Dim usedRateList As New List(Of Double)
        Dim polygonNo As Integer
        'first check that there is a record with no Application
        ' ISXXML is about applications not adding rates together.
        usedRateList.Add(0)
        For polygonNo = 0 To pwxmlfile.PWXMLPolyVRTPolygonsCount - 1
            Dim foundRate As Boolean = False
            If (usedRateList.Count = 0) Then
                usedRateList.Add(pwxmlfile.PWXMLPolyVRTPolygons(polygonNo).Rates(0) * multiplier)
            End If
            For rateCount As Integer = 0 To usedRateList.Count - 1
                ' Duplicates are found by exact Double equality on the scaled value.
                ' BuildBinaryFile repeats the same product to look cells up in this list.
                If (usedRateList(rateCount) = pwxmlfile.PWXMLPolyVRTPolygons(polygonNo).Rates(0) * multiplier) Then
                    foundRate = True
                End If
            Next

            If foundRate = False Then
                usedRateList.Add(pwxmlfile.PWXMLPolyVRTPolygons(polygonNo).Rates(0) * multiplier)
            End If
        Next
        usedRateList.Sort()
        Return usedRateList
    End Function
    ' order list should hopefully deal with the problem of negative
    ' values as the first value in the list is always 0
    Private Shared Function AddTreatmentZones(gridtype As Int16, rates As List(Of Double)) As List(Of TreatmentZone)
        ' Returns the zones for the task. The first is always code "0", with value 0 and
        ' presentation VPN0, which InitTask uses as the out-of-field zone.
        Dim returnList As New List(Of TreatmentZone)

        'Default Treatment zone that allows filling an array with empty rates
        Dim newtreatmentzone As New TreatmentZone()
        newtreatmentzone.TreatmentZoneCode = "0"
        Dim newprocessvariable As New ProcessDataVariable
        newprocessvariable.ProcessDataDDI = "0006"
        newprocessvariable.ProcessDataValue = "0"
        newprocessvariable.ValuePresentationIdRef = "VPN0"
        ReDim newtreatmentzone.ProcessDataVariables(0)
        newtreatmentzone.ProcessDataVariables(0) = newprocessvariable
        returnList.Add(newtreatmentzone)
        ' For grid type 1 the cells hold zone codes, so there is one zone per rate, coded index +
        ' 1. With rates [0, 80, 120] this adds zones 1, 2 and 3 holding 0, 80 and 120, matching
        ' the raten + 1 byte that BuildBinaryFile writes.
        If gridtype = 1 Then
            ' Grid type 1 only
            ' loop around rates and add treatmentzones
            If rates.Count > 0 Then
                For tzone = 0 To rates.Count - 1
                    newtreatmentzone = New TreatmentZone
                    newtreatmentzone.TreatmentZoneCode = (tzone + 1).ToString
                    ' data processing for new treatment zone
                    newprocessvariable = New ProcessDataVariable
                    newprocessvariable.ProcessDataDDI = "0006"
                    ' The value is the rate already multiplied by the multiplier, written with
                    ' Double.ToString. Unlike zone "0", these zones set no ValuePresentationIdRef.
                    newprocessvariable.ProcessDataValue = rates(tzone).ToString
                    ReDim newtreatmentzone.ProcessDataVariables(0)
                    newtreatmentzone.ProcessDataVariables(0) = newprocessvariable
                    returnList.Add(newtreatmentzone)
                Next
            End If
        Else
            'Grid type 2 
            '   Default Treatment zone
            newprocessvariable = New ProcessDataVariable
            newprocessvariable.ProcessDataDDI = "0006"
            newprocessvariable.ProcessDataValue = "0"
            newprocessvariable.ValuePresentationIdRef = "VPN0"
            ReDim newtreatmentzone.ProcessDataVariables(0)
            newtreatmentzone.ProcessDataVariables(0) = newprocessvariable
            newtreatmentzone.TreatmentZoneCode = "1"
            returnList.Add(newtreatmentzone)

            '   Default Treatment zone
            newprocessvariable = New ProcessDataVariable
            newprocessvariable.ProcessDataDDI = "0006"
            newprocessvariable.ProcessDataValue = "0"
            newprocessvariable.ValuePresentationIdRef = "VPN0"
            ReDim newtreatmentzone.ProcessDataVariables(0)
            newtreatmentzone.ProcessDataVariables(0) = newprocessvariable
            newtreatmentzone.TreatmentZoneCode = "2"
            returnList.Add(newtreatmentzone)

        End If
        Return returnList
    End Function
    ' utility function adds ISOXML prologue contents
    Private Shared Function InitISOXML() As ISODefsXML
        ' Returns a new document that holds only the root header values. Customers, farms,
        ' partfields, presentations and tasks are all added later by the other helpers.
        Dim theISODefsXML As New ISODefsXML()
        theISODefsXML.ISO11783_TaskData.VersionMajor = "3"
        theISODefsXML.ISO11783_TaskData.VersionMinor = "3"
        theISODefsXML.ISO11783_TaskData.DataTransferOrigin = "1"
        theISODefsXML.ISO11783_TaskData.ManagementSoftwareManufacturer = "Example Software"
        theISODefsXML.ISO11783_TaskData.ManagementSoftwareVersion = "1.0"
        Return theISODefsXML
    End Function
    ' Initialize task information
    Private Shared Function InitTask(ByRef isoXml As ISODefsXML, customerId As String, farmId As String, productName As String, ByRef taskId As Long, addFieldnameToTask As Boolean, fieldName As String) As Task
        ' Creates a task but does not store it. taskId is ByRef: when tasks exist it becomes the
        ' current Tasks length, and otherwise it keeps the caller's value. The caller then uses
        ' that number for the grid file name and the storage slot; for example, two stored tasks
        ' give "TSK2" and GRD00002.
        Dim NewTask As New Task()
        If (Not isoXml.ISO11783_TaskData.Tasks Is Nothing) Then
            taskId = isoXml.ISO11783_TaskData.Tasks.Length()
        End If
        NewTask.TaskId = "TSK" + taskId.ToString
        NewTask.TaskStatus = "1"
        ' These codes point to the zones built by AddTreatmentZones: "0" is created for every grid
        ' type, and "1" and "2" are the zero entries added for grid types other than 1.
        NewTask.OutOfFieldTreatmentZoneCode = "0" 'default treatment zones
        NewTask.PositionLostTreatmentZoneCode = "1"
        NewTask.DefaultTreatmentZoneCode = "2"
        NewTask.FarmIdRef = farmId
        ' The designator is the product name alone, or the product name and field name joined by
        ' "-", such as "Lime-North".
        If addFieldnameToTask = False Then
            NewTask.TaskDesignator = productName
        Else
            NewTask.TaskDesignator = productName + "-" + fieldName
        End If
        If customerId <> "" Then
            NewTask.CustomerIdRef = customerId
        End If
        Return NewTask
    End Function
    ' create grid type specific information
    Private Shared Function AddGrid(ByRef pwxmlfile As PWXML, gridType As Int16, taskId As Int16, ByRef isotask As Task) As Grid
        ' populate grid information and add to the task
        Dim TempMinX As Double = 0
        ' Builds the task's single grid from the job header's bounding box. Its column-to-row
        ' ratio follows the field's ratio measured in map units, and the grid replaces any grids
        ' the task already had.
        Dim TempMinY As Double = 0
        Dim TempMaxX As Double = 0
        Dim TempMaxY As Double = 0
        'default values for number of cells
        ' make this the longest dimension - should be x the files are read
        ' row by row with the y direction so X should be the longest.
        XGRIDCELLS = 100
        YGRIDCELLS = 100
        ' Convert Mins and Max points to get DIM of job
        GPSHelper.ConvertGPSToMap(pwxmlfile.PWXMLHeader.MinX, pwxmlfile.PWXMLHeader.MinY, TempMinX, TempMinY)
        GPSHelper.ConvertGPSToMap(pwxmlfile.PWXMLHeader.MaxX, pwxmlfile.PWXMLHeader.MaxY, TempMaxX, TempMaxY)
        ' calculate cell size of iso grid from dimensions.
        Dim xLength As Double = GPSHelper.CalcMapDistance(TempMinX, TempMinY, TempMaxX, TempMinY)
        Dim yLength As Double = GPSHelper.CalcMapDistance(TempMinX, TempMinY, TempMinX, TempMaxY)
        ' Make this ratio the same as the field ratio
        XGRIDCELLS = Floor(XGRIDCELLS * (xLength / yLength))
        Dim NewGrid As New Grid
        ' The origin and cell sizes use the raw header coordinates, not the map units used for the
        ' ratio. Cell size is extent divided by count; for example, an east extent of 0.004 over
        ' 200 columns gives 0.00002.
        NewGrid.GridMinimumEastPosition = pwxmlfile.PWXMLHeader.MinX
        NewGrid.GridMinimumNorthPosition = pwxmlfile.PWXMLHeader.MinY
        NewGrid.GridMaximumColumn = XGRIDCELLS
        NewGrid.GridMaximumRow = YGRIDCELLS
        NewGrid.GridType = gridType
        NewGrid.GridCellEastSize = ((pwxmlfile.PWXMLHeader.MaxX - pwxmlfile.PWXMLHeader.MinX) / XGRIDCELLS).ToString
        NewGrid.GridCellNorthSize = ((pwxmlfile.PWXMLHeader.MaxY - pwxmlfile.PWXMLHeader.MinY) / YGRIDCELLS).ToString
        ' The name comes from BuildGridName, the same function BuildBinaryFile uses, so the XML
        ' reference and the written file name match.
        NewGrid.Filename = BuildGridName(taskId)
        ' The length in bytes is one per cell for type 1 (a zone code) and four per cell for type
        ' 2 (a value), so 200 × 100 cells give 20000 or 80000 bytes.
        NewGrid.Filelength = XGRIDCELLS * YGRIDCELLS * If(gridType = 1, 1, 4)
        If (gridType = 2) Then
            NewGrid.TreatmentCodeZone = 2
        End If
        ReDim isotask.Grids(0)
        isotask.Grids(0) = NewGrid
        Return NewGrid
    End Function
    ' Create filename
    Private Shared Function BuildGridName(taskId As Long) As String
        ' Pads "GRD" with zeros to 8 - idLength characters and then appends the ID, so the name is
        ' 8 characters for IDs of up to five digits. For example, "12" gives "GRD000" + "12" =
        ' "GRD00012".
        Dim taskIdName As String = taskId.ToString
        Return "GRD".PadRight(8 - taskIdName.Length, "0"c) + taskIdName
    End Function
    ' output the raw data for the Grid i.e. GRD00003.BIN
    Private Shared Function BuildBinaryFile(outputPath As String, isogrid As Grid, taskId As Int16, ByRef pwxmlfile As PWXML, gridType As Int16, multiplier As Int16, rates As List(Of Double))
        ' Writes one record per cell, row by row from the minimum north edge, and west to east
        ' within each row. Each cell is first tested at its centre and then at four corners, and
        ' the first polygon found decides the value. The result is an Object that is True on
        ' success and False when the file cannot be opened or writing fails. The caller stores the
        ' task only when it gets True.
        Dim counterX As Integer
        Dim counterY As Integer
        Dim polyNo As Object
        Dim conv As New BTConvert.convUInt32
        ' The path is plain concatenation, so outputPath must end with a separator, as
        ' SetupFolder's result does.
        Dim filename As String = outputPath + BuildGridName(taskId) + ".BIN"
        ' The old file is deleted so that FileMode.CreateNew does not fail when the export is run
        ' again.
        If File.Exists(filename) Then
            File.Delete(filename)
        End If
        Dim fsGrid As System.IO.FileStream = Nothing
        Dim writeGrid As BinaryWriter = Nothing
        Try
            fsGrid = New System.IO.FileStream(filename, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write)
            writeGrid = New BinaryWriter(fsGrid)
        Catch ex As Exception
            If fsGrid IsNot Nothing Then
                fsGrid.Close()
            End If
            Return False
        End Try
        Try
            For counterY = 0 To YGRIDCELLS - 1
                For counterX = 0 To XGRIDCELLS - 1
                    ' This works out to min + (x + 0.5) × size. For example, min 10, size 2 and x
                    ' 3 give 10 + 6 + 2 - 1 = 17.
                    Dim cellEastCentre As Double = Convert.ToDouble(isogrid.GridMinimumEastPosition) + (counterX * Convert.ToDouble(isogrid.GridCellEastSize) + Convert.ToDouble(isogrid.GridCellEastSize) - Convert.ToDouble(isogrid.GridCellEastSize) / 2)
                    Dim cellNorthCentre As Double = Convert.ToDouble(isogrid.GridMinimumNorthPosition) + (counterY * Convert.ToDouble(isogrid.GridCellNorthSize) + Convert.ToDouble(isogrid.GridCellNorthSize) - Convert.ToDouble(isogrid.GridCellNorthSize) / 2)

                    'Top Right
                    Dim topRightEastPoint As Double = Convert.ToDouble(isogrid.GridMinimumEastPosition) + (counterX * Convert.ToDouble(isogrid.GridCellEastSize) + Convert.ToDouble(isogrid.GridCellEastSize))
                    ' The four pairs are the cell's four corners. Only the order in which they are
                    ' tried affects the result, not the labels.
                    Dim topRightNorthPoint As Double = Convert.ToDouble(isogrid.GridMinimumNorthPosition) + (counterY * Convert.ToDouble(isogrid.GridCellNorthSize))
                    'Bottom Right
                    Dim bottomRightEastPoint As Double = Convert.ToDouble(isogrid.GridMinimumEastPosition) + (counterX * Convert.ToDouble(isogrid.GridCellEastSize) + Convert.ToDouble(isogrid.GridCellEastSize))
                    Dim bottomRightNorthPoint As Double = Convert.ToDouble(isogrid.GridMinimumNorthPosition) + (counterY * Convert.ToDouble(isogrid.GridCellNorthSize) + Convert.ToDouble(isogrid.GridCellNorthSize))
                    'Bottom Left
                    Dim bottomLeftEastPoint As Double = Convert.ToDouble(isogrid.GridMinimumEastPosition) + (counterX * Convert.ToDouble(isogrid.GridCellEastSize))
                    Dim bottomLeftNorthPoint As Double = Convert.ToDouble(isogrid.GridMinimumNorthPosition) + counterY * Convert.ToDouble(isogrid.GridCellNorthSize)
                    'Top Left 
                    Dim topLeftEastPoint As Double = Convert.ToDouble(isogrid.GridMinimumEastPosition) + (counterX * Convert.ToDouble(isogrid.GridCellEastSize))
                    Dim topLeftNorthPoint As Double = Convert.ToDouble(isogrid.GridMinimumNorthPosition) + counterY * Convert.ToDouble(isogrid.GridCellNorthSize) + Convert.ToDouble(isogrid.GridCellNorthSize)
                    ' A cell whose centre is outside every polygon still takes a polygon's rate if
                    ' any corner falls inside one.
                    polyNo = WhichVRTPolyAmIIn(pwxmlfile, cellEastCentre, cellNorthCentre)
                    If (polyNo = -1) Then
                        polyNo = WhichVRTPolyAmIIn(pwxmlfile, topRightEastPoint, topRightNorthPoint)
                        If (polyNo = -1) Then
                            polyNo = WhichVRTPolyAmIIn(pwxmlfile, bottomRightEastPoint, bottomRightNorthPoint)
                            If (polyNo = -1) Then
                                polyNo = WhichVRTPolyAmIIn(pwxmlfile, bottomLeftEastPoint, bottomLeftNorthPoint)
                                If (polyNo = -1) Then
                                    polyNo = WhichVRTPolyAmIIn(pwxmlfile, topLeftEastPoint, topLeftNorthPoint)
                                End If
                            End If
                        End If
                    End If
                    If (polyNo > -1) Then
                        ' apply treatment zone here:
                        For raten = 0 To rates.Count - 1
                            ' Each rate is matched by the same Rates(0) * multiplier product that
                            ' CalculateRates used, so every polygon's rate is found in the list.
                            If rates(raten) = (pwxmlfile.PWXMLPolyVRTPolygons(polyNo).Rates(0) * multiplier) Then
                                ' add rate here 
                                If (gridType = 1) Then
                                    ' This writes the zone code, which is the index plus one. Rate
                                    ' 80 in [0, 80, 120] has index 1 and is written as byte 2.
                                    ' Convert.ToByte throws above 255, and the Catch turns that
                                    ' into False.
                                    writeGrid.Write(Convert.ToByte(raten + 1))
                                    Exit For
                                Else
                                    ' The rate is assigned to conv.i, and its four bytes are
                                    ' written in the order b0 to b3, giving the four bytes per
                                    ' cell that Filelength counts.
                                    conv.i = rates(raten)
                                    writeGrid.Write(conv.b0)
                                    writeGrid.Write(conv.b1)
                                    writeGrid.Write(conv.b2)
                                    writeGrid.Write(conv.b3)
                                    Exit For
                                End If
                            End If
                        Next
                    Else
                        ' Else - No rates add default rates
                        'Grid type 1 default Empty = 0
                        If (gridType = 1) Then
                            ' BinaryWriter uses UTF-8 by default, and a zero Char encodes as a
                            ' single zero byte, so each empty type 1 cell takes one byte and each
                            ' empty type 2 cell takes four.
                            writeGrid.Write(Chr(0))
                        Else
                            ' Grid type 2 default Empty = [0,0,0,0]
                            writeGrid.Write(Chr(0))
                            writeGrid.Write(Chr(0))
                            writeGrid.Write(Chr(0))
                            writeGrid.Write(Chr(0))
                        End If
                    End If
                Next
            Next
            ' Closing the writer also closes the FileStream underneath it.
            writeGrid.Close()
        Catch ex As Exception
            writeGrid.Close()
            Return False
        End Try
        Return True
    End Function
    ' find which prescription polygon a point lies in
    ' returns -1 when the point is in none of them
    Private Shared Function WhichVRTPolyAmIIn(pwxml As PWXML, lon As Double, lat As Double)
        ' Checks every polygon without stopping early, so where polygons overlap, the last one
        ' containing the point wins. It returns -1 when none contains the point, as an Object that
        ' callers compare with -1.
        Dim i As Long
        Dim Found As Long = -1
        ' this is slow because we do this for every point when showing every
        ' point could be checking for the polypoint in the whole array again
        ' should be limiting it  and we may need to.
        For i = 0 To pwxml.PWXMLPolyVRTPolygonsCount - 1
            If (InVRTPolygon(pwxml.PWXMLPolyVRTPolygons, i, lon, lat)) Then
                Found = i
            End If
        Next i
        Return Found
    End Function
    ' point in polygon test - needed for whichvrtpolyamiin
    Private Shared Function InVRTPolygon(ByVal PWXMLPolyVRTPolygons() As PWXMLPolyVRTPoly, polyno As Int16, ByVal xt As Double, ByVal yt As Double) As Boolean
        ' This is an even-odd crossing test: each polygon edge that spans the point's longitude
        ' and passes north of the point flips the result. Polygons with fewer than three points
        ' count as outside.
        Dim thisPoint As Integer
        Dim t_lon, t_lat, x0, x1, y0, y1, lon_0, lat_0 As Double
        Dim isInside As Boolean
        If (PWXMLPolyVRTPolygons(polyno).PointsCount < 3) Then
            Return False
        End If
        If (PWXMLPolyVRTPolygons(polyno).Points(PWXMLPolyVRTPolygons(polyno).PointsCount - 1).Longitude <> PWXMLPolyVRTPolygons(polyno).Points(0).Longitude) Or (PWXMLPolyVRTPolygons(polyno).Points(PWXMLPolyVRTPolygons(polyno).PointsCount - 1).Latitude <> PWXMLPolyVRTPolygons(polyno).Points(0).Latitude) Then
            ' Arrays are passed by reference even under ByVal, so the closing point appended here
            ' stays in the job's polygon data, and later calls find the ring already closed.
            PWXMLPolyVRTPolygons(polyno).PointsCount += 1
            ReDim Preserve PWXMLPolyVRTPolygons(polyno).Points(PWXMLPolyVRTPolygons(polyno).PointsCount - 1)
            PWXMLPolyVRTPolygons(polyno).Points(PWXMLPolyVRTPolygons(polyno).PointsCount - 1).Longitude = PWXMLPolyVRTPolygons(polyno).Points(0).Longitude
            PWXMLPolyVRTPolygons(polyno).Points(PWXMLPolyVRTPolygons(polyno).PointsCount - 1).Latitude = PWXMLPolyVRTPolygons(polyno).Points(0).Latitude
        End If
        ' The previous vertex starts as the last point, so the first edge examined runs from the
        ' last point to the first.
        lon_0 = PWXMLPolyVRTPolygons(polyno).Points(PWXMLPolyVRTPolygons(polyno).PointsCount - 1).Longitude
        lat_0 = PWXMLPolyVRTPolygons(polyno).Points(PWXMLPolyVRTPolygons(polyno).PointsCount - 1).Latitude
        For thisPoint = 0 To PWXMLPolyVRTPolygons(polyno).PointsCount - 1
            t_lon = PWXMLPolyVRTPolygons(polyno).Points(thisPoint).Longitude
            t_lat = PWXMLPolyVRTPolygons(polyno).Points(thisPoint).Latitude
            ' The edge's endpoints are ordered so that x0 <= x1, which keeps the sign of the
            ' cross-multiplied test below consistent.
            If t_lon > lon_0 Then
                x0 = lon_0 : x1 = t_lon : y0 = lat_0 : y1 = t_lat
            Else
                x0 = t_lon : x1 = lon_0 : y0 = t_lat : y1 = lat_0
            End If
            ' Comparisons bind before And and run left to right, so the first part is (t_lon < xt)
            ' = (xt <= lon_0), which is true when the edge spans xt. The second part holds when
            ' the point lies south of the edge line. For a square from (0,0) to (2,2) and the
            ' point (1,1), only the top edge passes both tests, giving one flip, so the point is
            ' inside.
            If t_lon < xt = (xt <= lon_0) And (yt - y0) * (x1 - x0) < (y1 - y0) * (xt - x0) Then
                ' isInside starts at False, the Boolean default, and each crossing edge flips it.
                If isInside Then
                    isInside = False
                Else
                    isInside = True
                End If
            End If

            lon_0 = t_lon
            lat_0 = t_lat
        Next thisPoint
        Return isInside
    End Function
    ' create or reuse the folder for the outputfiles for the zipfile
    Private Shared Function SetupFolder(rootFolder As String) As String
        ' This is string concatenation, so rootFolder must end with a separator; "out\" becomes
        ' "out\TASKDATA\". Both the grid files and TASKDATA.XML go here.
        Dim outputFolder As String = rootFolder + "TASKDATA\"
        FileHelper.CreateFolder(outputFolder)
        Return outputFolder
    End Function
    ' Rewrites the file line by line through a temporary copy
    Private Shared Sub CorrectFile(filename As String)
        ' Copies the file line by line into a sibling named with "NEW.XML" in place of ".XML",
        ' then deletes the original and moves the copy into its name. Opening or copying errors
        ' return without changing the original.
        Dim inFile As StreamReader = Nothing
        Dim outFile As StreamWriter = Nothing
        Dim lineNo As String = ""
        Dim outfilename = filename.Replace(".XML", "NEW.XML")
        Try
            inFile = New StreamReader(filename)
        Catch ex As Exception
            Return
        End Try
        Try
            outFile = New StreamWriter(outfilename)
        Catch ex As Exception
            Return
        End Try
        Try
            ' The end-of-stream test runs after the first read, so an empty file still gets one
            ' empty line written.
            Do
                lineNo = inFile.ReadLine
                outFile.WriteLine(lineNo)
            Loop While Not inFile.EndOfStream
        Catch ex As Exception
            inFile.Close()
            outFile.Close()
            Return
        End Try
        inFile.Close()
        outFile.Flush()
        outFile.Close()
        Try
            ' The original is deleted before the move. If the delete or the move fails, the
            ' temporary copy is removed.
            System.IO.File.Delete(filename)
            System.IO.File.Move(outfilename, filename)
        Catch ex As Exception
            System.IO.File.Delete(outfilename)
            Return
        End Try

    End Sub
    ' Adds one VRT job as a task with its grid and treatment zones
    Private Shared Sub AddVRTJobToISOXML(ByRef isoxml As ISODefsXML, vrtJob As JobDTO, boundaryFilename As String, gridType As Int16, outputFolder As String, addFieldNameToTask As Boolean, multiplier As Int16)
        ' Loads one job and adds a task for it only if the job loads, is a variable-rate
        ' application, has at least one non-zero polygon rate, and has its grid file written.
        ' CheckCustomer and CheckFarm run before the operation-type test, so a job that is not a
        ' VRT job can still add a customer and a farm.
        Dim pwxmlfile As New PWXML()
        Dim customerId As String
        Dim farmId As String
        Dim xmlPathAndFilename As String = APIFileIO.GetXMLFilenameForJob(vrtJob)
        Dim vrtProductName As String
        ' This is a new local for each job, so it starts at 0 and InitTask replaces it whenever
        ' tasks already exist.
        Dim taskId As Long
        If (pwxmlfile.LoadXMLFile(xmlPathAndFilename) = True) Then
            pwxmlfile.ReadXMLHeaderRecord()
            pwxmlfile.ReadWholeJob()
            customerId = ISOXMLHelper.CheckCustomer(isoxml, pwxmlfile)
            farmId = ISOXMLHelper.CheckFarm(isoxml, pwxmlfile, customerId)
            If (pwxmlfile.PWXMLHeader.OptypeId = PWXMLOperationType.VARIABLERATEAPPLICATION) Then
                ' The flag ends up False as soon as any polygon has a non-zero first rate. Only
                ' then is a task built, so jobs with no polygons or only zero rates are skipped.
                Dim showVRTPrescription As Boolean = True
                For vrt As Integer = 0 To pwxmlfile.PWXMLPolyVRTPolygonsCount - 1
                    If (pwxmlfile.PWXMLPolyVRTPolygons(vrt).Rates(0) <> 0) Then
                        showVRTPrescription = False
                        Exit For
                    End If
                Next

                If showVRTPrescription = False Then
                    ' Drops the "VRT- " prefix from the operation name, so "VRT- Lime" becomes
                    ' "Lime".
                    vrtProductName = pwxmlfile.PWXMLHeader.OpTypeName.Replace("VRT- ", "")
                    Dim defIsoTask As Task = ISOXMLHelper.InitTask(isoxml, customerId, farmId, vrtProductName, taskId, addFieldNameToTask, pwxmlfile.PWXMLHeader.FieldName)
                    ' The returned ID is not used. The call matters because it sets
                    ' defIsoTask.PartfieldIdRef, and InitTask must therefore come first.
                    ISOXMLHelper.CheckField(isoxml, pwxmlfile, customerId, farmId, defIsoTask, boundaryFilename)
                    ' populate grid information and add to the task
                    Dim isoGrid As Grid = ISOXMLHelper.AddGrid(pwxmlfile, gridType, taskId, defIsoTask)
                    ' do the rates here for VRT file only.
                    Dim rates As List(Of Double) = ISOXMLHelper.CalculateRates(pwxmlfile, multiplier)
                    ' The same rate list feeds both the zones and the binary file, so the zone
                    ' code written in each cell and the zone's value come from one list position.
                    Dim treatmentZoneList As List(Of TreatmentZone) = ISOXMLHelper.AddTreatmentZones(gridType, rates)
                    For tzone As Integer = 0 To treatmentZoneList.Count - 1
                        ' The task's zone array grows one entry per list item and keeps the list's
                        ' order, so code "0" is at index 0.
                        ReDim Preserve defIsoTask.TreatmentZones(tzone)
                        defIsoTask.TreatmentZones(tzone) = treatmentZoneList(tzone)
                    Next
                    ' The rates list is built with the same multiplier that cells are matched
                    ' with, Rates(0) * multiplier, so every covered cell finds its zone.
                    If BuildBinaryFile(outputFolder, isoGrid, taskId, pwxmlfile, gridType, multiplier, rates) Then
                        ' Repeat for every VRT contained in survey.
                        ReDim Preserve isoxml.ISO11783_TaskData.Tasks(taskId)
                        ' taskId equals the current Tasks length, so this appends. The task is
                        ' stored only after its grid file was written; if writing fails, the next
                        ' job gets the same number and rewrites that file name.
                        isoxml.ISO11783_TaskData.Tasks(taskId) = defIsoTask
                    End If
                End If
            End If
        End If
    End Sub
    ' In this implementation we do not need to explicitly hard code the  VPN we just need to search for the 
    ' right value in the list and add it in.
    Public Shared Sub ConvertPWXMLVRTToISOXMLTaskDataFile(rootFolder As String, fileList As List(Of ISOXMLExportDTO), gridType As Int16, multiplier As Int16, zipAtTheEnd As Boolean, addFieldNameToTask As Boolean, farmName As String)
        ' Creates the output folder and document and adds VPN0 as the presentation for kg/ha. Each
        ' export item's boundary is then shared by all its jobs, which run in this order: P years
        ' 1 to 4, K years 1 to 4, Mg years 1 to 4, then lime years 1 to 4. Task numbers follow the
        ' order in which jobs succeed. farmName is used only for the zip file name.
        Dim outputFolder As String = SetupFolder(rootFolder)
        Dim theISODefsXML As ISODefsXML = InitISOXML()
        ' Under ISO 11783 value presentation, a shown value is (stored + offset) × scale. A caller
        ' that passes multiplier 100 stores 12000 for 120 kg/ha, which is then shown as 120.00.
        AddVPN(theISODefsXML, "0", "0.01", "2", "kg/ha")
        ' Tasks are numbered in this order: P, K and Mg for years 1-4, then lime for years 1-4,
        ' all using the same boundary file.
        For Each ISOXMLExportDTOFile As ISOXMLExportDTO In fileList
            Dim boundaryFilename As String
            ' One boundary file per export item serves every product and year within that item.
            boundaryFilename = APIFileIO.GetXMLFilenameForMap(ISOXMLExportDTOFile.WorkingBoundary)
            If (ISOXMLExportDTOFile.PProduct IsNot Nothing) Then
                If (ISOXMLExportDTOFile.PProduct.Year1VRTJob IsNot Nothing) Then
                    AddVRTJobToISOXML(theISODefsXML, ISOXMLExportDTOFile.PProduct.Year1VRTJob, boundaryFilename, gridType, outputFolder, addFieldNameToTask, multiplier)
                End If

                If (ISOXMLExportDTOFile.PProduct.Year2VRTJob IsNot Nothing) Then
                    AddVRTJobToISOXML(theISODefsXML, ISOXMLExportDTOFile.PProduct.Year2VRTJob, boundaryFilename, gridType, outputFolder, addFieldNameToTask, multiplier)
                End If
                If (ISOXMLExportDTOFile.PProduct.Year3VRTJob IsNot Nothing) Then
                    AddVRTJobToISOXML(theISODefsXML, ISOXMLExportDTOFile.PProduct.Year3VRTJob, boundaryFilename, gridType, outputFolder, addFieldNameToTask, multiplier)
                End If
                If (ISOXMLExportDTOFile.PProduct.Year4VRTJob IsNot Nothing) Then
                    AddVRTJobToISOXML(theISODefsXML, ISOXMLExportDTOFile.PProduct.Year4VRTJob, boundaryFilename, gridType, outputFolder, addFieldNameToTask, multiplier)
                End If
            End If
            If ISOXMLExportDTOFile.KProduct IsNot Nothing Then
                If ISOXMLExportDTOFile.KProduct.Year1VRTJob IsNot Nothing Then
                    AddVRTJobToISOXML(theISODefsXML, ISOXMLExportDTOFile.KProduct.Year1VRTJob, boundaryFilename, gridType, outputFolder, addFieldNameToTask, multiplier)
                End If
                If (ISOXMLExportDTOFile.KProduct.Year2VRTJob IsNot Nothing) Then
                    AddVRTJobToISOXML(theISODefsXML, ISOXMLExportDTOFile.KProduct.Year2VRTJob, boundaryFilename, gridType, outputFolder, addFieldNameToTask, multiplier)
                End If
                If (ISOXMLExportDTOFile.KProduct.Year3VRTJob IsNot Nothing) Then
                    AddVRTJobToISOXML(theISODefsXML, ISOXMLExportDTOFile.KProduct.Year3VRTJob, boundaryFilename, gridType, outputFolder, addFieldNameToTask, multiplier)
                End If
                If (ISOXMLExportDTOFile.KProduct.Year4VRTJob IsNot Nothing) Then
                    AddVRTJobToISOXML(theISODefsXML, ISOXMLExportDTOFile.KProduct.Year4VRTJob, boundaryFilename, gridType, outputFolder, addFieldNameToTask, multiplier)
                End If
            End If

            If ISOXMLExportDTOFile.MgProduct IsNot Nothing Then
                If ISOXMLExportDTOFile.MgProduct.Year1VRTJob IsNot Nothing Then
                    AddVRTJobToISOXML(theISODefsXML, ISOXMLExportDTOFile.MgProduct.Year1VRTJob, boundaryFilename, gridType, outputFolder, addFieldNameToTask, multiplier)
                End If
                If (ISOXMLExportDTOFile.MgProduct.Year2VRTJob IsNot Nothing) Then
                    AddVRTJobToISOXML(theISODefsXML, ISOXMLExportDTOFile.MgProduct.Year2VRTJob, boundaryFilename, gridType, outputFolder, addFieldNameToTask, multiplier)
                End If
                If (ISOXMLExportDTOFile.MgProduct.Year3VRTJob IsNot Nothing) Then
                    AddVRTJobToISOXML(theISODefsXML, ISOXMLExportDTOFile.MgProduct.Year3VRTJob, boundaryFilename, gridType, outputFolder, addFieldNameToTask, multiplier)
                End If
                If (ISOXMLExportDTOFile.MgProduct.Year4VRTJob IsNot Nothing) Then
                    AddVRTJobToISOXML(theISODefsXML, ISOXMLExportDTOFile.MgProduct.Year4VRTJob, boundaryFilename, gridType, outputFolder, addFieldNameToTask, multiplier)
                End If
            End If
            If ISOXMLExportDTOFile.LimeProduct IsNot Nothing Then
                If ISOXMLExportDTOFile.LimeProduct.Year1VRTJob IsNot Nothing Then
                    AddVRTJobToISOXML(theISODefsXML, ISOXMLExportDTOFile.LimeProduct.Year1VRTJob, boundaryFilename, gridType, outputFolder, addFieldNameToTask, multiplier)
                End If
                If (ISOXMLExportDTOFile.LimeProduct.Year2VRTJob IsNot Nothing) Then
                    AddVRTJobToISOXML(theISODefsXML, ISOXMLExportDTOFile.LimeProduct.Year2VRTJob, boundaryFilename, gridType, outputFolder, addFieldNameToTask, multiplier)
                End If
                If (ISOXMLExportDTOFile.LimeProduct.Year3VRTJob IsNot Nothing) Then
                    AddVRTJobToISOXML(theISODefsXML, ISOXMLExportDTOFile.LimeProduct.Year3VRTJob, boundaryFilename, gridType, outputFolder, addFieldNameToTask, multiplier)
                End If
                If (ISOXMLExportDTOFile.LimeProduct.Year4VRTJob IsNot Nothing) Then
                    AddVRTJobToISOXML(theISODefsXML, ISOXMLExportDTOFile.LimeProduct.Year4VRTJob, boundaryFilename, gridType, outputFolder, addFieldNameToTask, multiplier)
                End If
            End If
        Next
        ' The XML is written only after every job, when all grid files are already in the folder.
        Dim outputdata As String = outputFolder + "TASKDATA.XML"
        theISODefsXML.WriteDefsToFile(outputdata) 'write TASKDATA.XML save to output document.
        If zipAtTheEnd Then
            ' The name is the farm name without spaces, then the current date and time in the
            ' culture's short formats, with "/" replaced by "-" and ":" removed. Other separators
            ' are kept as they are.
            Dim filename As String = farmName.Replace(" ", "") + "-" + Now.ToShortDateString.Replace("/", "-") + "-" + Now.ToShortTimeString.Replace(":", "") + ".zip"
            ' File.Delete does not throw when the file does not exist, so a first export passes
            ' this step.
            File.Delete(rootFolder + filename)
            ' Passing True puts the entries under a TASKDATA folder inside the zip. After zipping,
            ' the folder is emptied and then removed, and a failed removal is ignored; without
            ' zipping, the files remain in the folder.
            System.IO.Compression.ZipFile.CreateFromDirectory(outputFolder, rootFolder + filename, IO.Compression.CompressionLevel.Optimal, True)
            FileHelper.EmptyFolder(outputFolder)
            Try
                IO.Directory.Delete(outputFolder)
            Catch

            End Try
        End If

    End Sub
End Class
