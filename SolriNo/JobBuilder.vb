' Builds job files in the PWXML format and registers them as jobs through the API. The two Build
' methods fill a PWXML header from the customer, farm and field, add points, write the XML to the
' temp folder and render a 600 by 600 snapshot from it. They return the file names that go with
' the job. The Upload methods pass those names on to APIFileIO.AddJobAndFiles.
' DuplicateCompletedSampleJob reads points back from an existing job's file and uploads them again
' as a new sample plan, while UpdateVRTPWXML reloads a file, swaps matching polygon rates and
' rewrites the legend.
Imports Alriria.Libraries.PWXML.Win32
Imports Alriria.BlackBoxAPI.Client.Model
Public Class JobBuilder
    ''' <summary>
    ''' Each sample point becomes one job point whose text is its SampleId, and each of its core
    ''' samples is attached to that point by index.
    ''' </summary>
    Public Shared Function BuildSamplePWXML(ByVal Customer As CustomerDTO, ByVal Farm As FarmDTO, ByVal Field As FieldDTO, ByVal points As List(Of SamplePointLatLng), ByVal SamplePlanName As String) As List(Of String)
        Dim pwx As New PWXML

        pwx.PWXMLHeader.CustomerId = Customer.Id
        pwx.PWXMLHeader.CustomerName = Customer.Name
        pwx.PWXMLHeader.FarmId = Farm.Id
        pwx.PWXMLHeader.FarmName = Farm.Name
        pwx.PWXMLHeader.FieldId = Field.Id
        pwx.PWXMLHeader.FieldName = Field.Name
        pwx.PWXMLHeader.OptypeId = OperationType.SOIL_SAMPLES

        pwx.PWXMLHeader.OpTypeName = "PointJob"
        pwx.PWXMLHeader.OpSubtypename = SamplePlanName

        pwx.PWXMLHeader.StartOfJob = pwx.ConvertDateToISODateandTime(Now)
        pwx.PWXMLHeader.EndOfJob = pwx.ConvertDateToISODateandTime(Now)
        pwx.PWXMLHeader.Units = 1

        pwx.PWXMLHeader.JobSizeHa = 0
        pwx.PWXMLHeader.JobLengthM = 0

        For Each p In points
            pwx.AddPointToJob(p.Lng, p.Lat, 0, 0, 0, 0, 0, 0, p.SampleId)

            If p.CoreSamples.Count > 0 Then
                For Each cs In p.CoreSamples
                    ' PWXMLPointCount - 1 is the index of the point just added. For example, after
                    ' the third point it is 2, so cores attach to their own point, and the points
                    ' must be added in this order.
                    pwx.AddCoreSample(pwx.PWXMLPointCount - 1, "", cs.Lng, cs.Lat, False)
                Next
            End If

        Next

        Dim outfilename As String = pwx.CreateXMLFileNameOnly
        ' TempFolder is joined by plain concatenation, so it must already end with a path
        ' separator.
        Dim fullpath As String = FileHelper.TempFolder & outfilename

        pwx.WriteXMLDataToDisk(fullpath, "BBCore", True, "WT3")

        Snapshot.CreateSnapshotFromPWXMLUsingMercator(fullpath, "", 600, 600, True, "", Color.White, "", Nothing)

        ' The other names come from Replace, which changes every "xml" in the name, not only the
        ' extension. For example, job.xml gives job.ext and job.png.
        Return New List(Of String) From {outfilename, outfilename.Replace("xml", "ext"), outfilename.Replace("xml", "png")}
    End Function
    ''' <summary>
    ''' Returns Nothing if the old file fails to load. Otherwise it writes a new file under a fresh
    ''' name and builds the legend from the old file name.
    ''' </summary>
    Public Shared Function UpdateVRTPWXML(ByVal vrtRates As List(Of VRTRateValues), ByVal oldfilename As String) As List(Of String)
        Dim pwx As New PWXML()
        If pwx.LoadXMLFile(oldfilename) = False Then Return Nothing

        pwx.ReadWholeJob()

        For Each v In pwx.PWXMLPolyVRTPolygons
            ' Only the first rate of each polygon is matched. A polygon at 120 with a mapping from
            ' 120 to 150 becomes 150, and one with no mapping keeps its rate.
            Dim oldRate As Double = v.Rates(0)
            ' When several mappings share the same old rate, the first one in the list wins.
            Dim rate = vrtRates.Where(Function(x) x.oldRate = oldRate).FirstOrDefault
            If Not rate Is Nothing Then v.Rates(0) = rate.newRate
        Next

        Dim outfilename As String = pwx.CreateXMLFileNameOnly
        Dim fullpath As String = FileHelper.TempFolder & outfilename

        pwx.WriteXMLDataToDisk(fullpath, "BBCore", True, "WT3")
        Snapshot.CreateSnapshotFromPWXMLUsingMercator(fullpath, "", 600, 600, True, "", Color.White, "", Nothing)

        Dim legend As SnapshotLegend = New SnapshotLegend(oldfilename)
        For i = 0 To legend.text.Count - 1
            Dim oldText As String = legend.text(i)
            Dim rate = vrtRates.Where(Function(x) x.oldRate = Convert.ToDouble(oldText)).FirstOrDefault
            ' New rates are written rounded to whole numbers, so 150.6 becomes "151".
            If Not rate Is Nothing Then legend.text(i) = rate.newRate.ToString("0")
        Next
        legend.WriteLegendFile(fullpath)

        Return New List(Of String) From {outfilename, outfilename.Replace("xml", "ext"), outfilename.Replace("xml", "png"), outfilename.Replace("xml", "leg")}
    End Function


    ''' <summary>
    ''' Uses the customer, farm and field currently selected in the store rather than reading them
    ''' from the job. It downloads the job's files first when the XML is not on disk.
    ''' </summary>
    Public Shared Function DuplicateCompletedSampleJob(ByVal job As JobDTO) As JobDTO
        Dim cus As CustomerDTO = CustomerStoreAPI.GetState.selectedCustomer
        Dim farm As FarmDTO = CustomerStoreAPI.GetState.selectedFarm
        Dim field As FieldDTO = CustomerStoreAPI.GetState.selectedField
        Dim points As List(Of SamplePointLatLng) = New List(Of SamplePointLatLng)

        Dim pwfile = APIFileIO.GetXMLFilenameForJob(job)
        If Not IO.File.Exists(pwfile) Then APIFileIO.DownloadJobFiles(cus, job)

        Dim pwx As New PWXML
        If pwx.LoadXMLFile(pwfile) = False Then
            MsgBox("There was a problem opening the old sample results file")
            Return Nothing
        End If
        pwx.ReadWholeJob()
        For Each p In pwx.PWXMLPoints
            ' Points with a zero longitude or latitude are dropped. The point text carries each
            ' sample id into the new plan.
            If p.Longitude <> 0 AndAlso p.Latitude <> 0 Then points.Add(New SamplePointLatLng(p.Longitude, p.Latitude, p.Text))
        Next

        If job.AssociatedMaps.Count = 0 Then
            Return UploadSampleJob(cus, farm, field, points, "Sample Plan", Nothing, Nothing)
        Else
            ' Only the first associated map is carried over to the new job.
            Dim newAssoc As NewAssociationDTO = New NewAssociationDTO(NewAssociationDTO.AssociationTypeEnum.MAP, job.AssociatedMaps.First.RelatedMap.Id)
            Dim newAssList As List(Of NewAssociationDTO) = New List(Of NewAssociationDTO)()
            newAssList.Add(newAssoc)

            Return UploadSampleJob(cus, farm, field, points, "Sample Plan", newAssList, Nothing)
        End If

    End Function
    Public Shared Function UploadSampleJob(ByVal customer As CustomerDTO, ByVal farm As FarmDTO, ByVal field As FieldDTO, ByVal samplePoints As List(Of SamplePointLatLng), ByVal sampleJobName As String, Optional ByVal associatedMaps As List(Of NewAssociationDTO) = Nothing, Optional ByVal associatedJobs As List(Of NewAssociationDTO) = Nothing) As JobDTO
        Dim filenames As List(Of String) = BuildSamplePWXML(customer, farm, field, samplePoints, sampleJobName)
        ' The base name is the first file name without its extension, so job.xml gives job.
        Dim baseFileName As String = IO.Path.GetFileNameWithoutExtension(filenames.First)

        ' The fixed numeric arguments differ from those passed in UploadECDataJob and select the
        ' kind of job being added.
        Return APIFileIO.AddJobAndFiles(customer, field, filenames, 5, 1, baseFileName, sampleJobName, 3, CoreSecurity.LoggedInUserContext.Id, associatedMaps, associatedJobs)
    End Function
    Public Shared Function UploadECDataJob(ByVal customer As CustomerDTO, ByVal farm As FarmDTO, ByVal field As FieldDTO, ByVal ecvalues As List(Of ECValue)) As JobDTO
        Dim filenames As List(Of String) = BuildECDataPWXML(customer, farm, field, ecvalues)
        Dim baseFileName As String = IO.Path.GetFileNameWithoutExtension(filenames.First)

        Return APIFileIO.AddJobAndFiles(customer, field, filenames, 6, 2, baseFileName, "EC Data", 8, CoreSecurity.LoggedInUserContext.Id, Nothing, Nothing)

    End Function
    ''' <summary>
    ''' Each EC value becomes one point-value point with three columns in a fixed order: Shallow at
    ''' 0, Deep at 1 and Altitude at 2. This order matches the AddPointValueColumn calls.
    ''' </summary>
    Private Shared Function BuildECDataPWXML(ByVal Customer As CustomerDTO, ByVal Farm As FarmDTO, ByVal Field As FieldDTO, ByVal ecvalues As List(Of ECValue)) As List(Of String)
        Dim pwx As New PWXML

        pwx.PWXMLHeader.CustomerId = Customer.Id
        pwx.PWXMLHeader.CustomerName = Customer.Name
        pwx.PWXMLHeader.FarmId = Farm.Id
        pwx.PWXMLHeader.FarmName = Farm.Name
        pwx.PWXMLHeader.FieldId = Field.Id
        pwx.PWXMLHeader.FieldName = Field.Name

        pwx.PWXMLHeader.OperatorId = -1
        pwx.PWXMLHeader.OperatorName = "Import"
        pwx.PWXMLHeader.ImplementId = -1
        pwx.PWXMLHeader.ImplementName = ""
        pwx.PWXMLHeader.VehicleId = -1
        pwx.PWXMLHeader.VehicleName = ""

        pwx.PWXMLHeader.Units = 1
        pwx.PWXMLHeader.Country = 0

        pwx.PWXMLHeader.StartOfJob = pwx.ConvertNowToISODateandTime
        pwx.PWXMLHeader.EndOfJob = pwx.ConvertNowToISODateandTime

        pwx.PWXMLHeader.JobSizeHa = 0.0
        pwx.PWXMLHeader.OptypeId = PWXMLOperationType.POINTVALUES

        pwx.PWXMLHeader.OpTypeName = "PointValues"
        pwx.PWXMLHeader.OpSubtypename = "EC Data"

        pwx.AddPointValueColumn("Shallow")
        pwx.AddPointValueColumn("Deep")
        pwx.AddPointValueColumn("Altitude")

        For Each ec In ecvalues
            ' The returned index addresses the new point for the three value writes that follow.
            Dim newpoint As Long = pwx.AddPointValuePoint(ec.Longitude, ec.Latitutde)
            pwx.SetPointValueValue(newpoint, 0, ec.Shallow)
            pwx.SetPointValueValue(newpoint, 1, ec.Deep)
            pwx.SetPointValueValue(newpoint, 2, ec.Altitude)
        Next

        Dim outfilename As String = pwx.CreateXMLFileNameOnly
        Dim fullpath As String = FileHelper.TempFolder & outfilename

        pwx.WriteXMLDataToDisk(fullpath, "BBCore", True, "WT3")

        Snapshot.CreateSnapshotFromPWXMLUsingMercator(fullpath, "", 600, 600, True, "", Color.White, "", Nothing)

        ' No legend name is returned here, unlike in UpdateVRTPWXML.
        Return New List(Of String) From {outfilename, outfilename.Replace("xml", "ext"), outfilename.Replace("xml", "png")}
    End Function

End Class
