Imports Alriria.BlackBoxAPI.Client.Model
Imports Alriria.Libraries.PWContour.Win32
Imports Alriria.Libraries.PWXML.Win32

Public Class frmBuildContourMap
    ' Updates the Status Text
    Public Sub UpdateStatusText(ByVal NewText As String)
        ' Update the Status Text
        lblText.Text = NewText

        ' Show the updates to the user
        Application.DoEvents()
    End Sub

    Public SelectedJob As JobDTO
    Public SelectedBoundary As MapDTO
    Private isBuilding As Boolean
    Public dialog As ModalHelper = New ModalHelper(Me) With
        {.anchorScope = frmMain.MainLayout1.mainView}
    ''' <summary>
    ''' Deletes only the map kinds about to be rebuilt. The descriptions compared here must match
    ''' the description Build uploads ("Shallow", "Shallow3", "Deep", "Altitude"), or old maps will
    ''' pile up.
    ''' </summary>
    Private Sub DeleteConductivityMap(customer As CustomerDTO, field As FieldDTO, historgramResult As HistogramResults)
        Dim myMaps = MapHandler.GetAllMapFilesForField(customer, field, New List(Of String) From {"CONTOUR_MAP"})

        If myMaps.Count = 0 OrElse myMaps Is Nothing Then
            Return
        End If

        For Each myMap In myMaps
            If myMap.Description = "Shallow" AndAlso historgramResult.ShallowMap = True Then
                MapHandler.DeleteMap(customer, myMap)
            End If

            If myMap.Description = "Shallow3" AndAlso historgramResult.Shallow3Map = True Then
                MapHandler.DeleteMap(customer, myMap)
            End If

            If myMap.Description = "Deep" AndAlso historgramResult.DeepMap = True Then
                MapHandler.DeleteMap(customer, myMap)
            End If

            If myMap.Description = "Altitude" AndAlso historgramResult.AltitudeMap = True Then
                MapHandler.DeleteMap(customer, myMap)
            End If
        Next
    End Sub
    ''' <summary>
    ''' All work runs from Activated, so the progress label is already on screen while maps build.
    ''' Every path ends in Close, and a flag keeps the pipeline from running a second time.
    ''' </summary>
    Private Sub frmBuildContourMap_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        If isBuilding Then Return
        isBuilding = True
        ' Get the current customer and field
        Dim customer = CustomerStoreAPI.GetState().selectedCustomer
        Dim field = CustomerStoreAPI.GetState().selectedField

        ' Ensure the files have been downloaded.

        Dim jobFileName = APIFileIO.BuildXMLFilenameForJob(SelectedJob)
        Dim mapFileName = APIFileIO.BuildXMLFilenameForMap(SelectedBoundary)

        ' Force download from api
        APIFileIO.GetMissingMaps(New List(Of MapDTO) From {SelectedBoundary}).ForEach(Sub(map) APIFileIO.DownloadMapFiles(customer, map))
        APIFileIO.GetMissingJobs(New List(Of JobDTO) From {SelectedJob}).ForEach(Sub(job) APIFileIO.DownloadJobFiles(customer, job))

        ' Set the XML boundary and file for the MinMaxHistogram
        My.Forms.frmMinMaxHistogram.jobXMLFilename = jobFileName
        My.Forms.frmMinMaxHistogram.boundaryXMLFilename = mapFileName

        ' Getting the Results from Min Max
        If My.Forms.frmMinMaxHistogram.ShowDialog <> DialogResult.OK Then
            FileHelper.CleanUpTemporaryFiles()
            My.Forms.frmMinMaxHistogram.Dispose()
            Me.Close()
            Return
        End If

        UpdateStatusText("Building Contour Maps")

        DeleteConductivityMap(customer, field, My.Forms.frmMinMaxHistogram.histogramResult)

        ' The boundary XML is written once and shared by every map built below.
        My.Forms.frmMinMaxHistogram.BuildXmlFileForBoundary()

        ' Order matters here. Each BuildXmlFileForJob call rewrites the job data with one column
        ' and its min/max, so every Build must follow its own regeneration. Shallow3 regenerates
        ' the shallow column as well.
        If My.Forms.frmMinMaxHistogram.histogramResult.ShallowMap = True Then
            UpdateStatusText("Building Shallow Map")

            ' Regenerate the XML file for job
            My.Forms.frmMinMaxHistogram.BuildXmlFileForJob(CShort(My.Forms.frmMinMaxHistogram.ShallowColumn), My.Forms.frmMinMaxHistogram.histogramResult.ShallowMin, My.Forms.frmMinMaxHistogram.histogramResult.ShallowMax)

            ' Shallow Map
            Build("Shallow", 5, True, My.Forms.frmMinMaxHistogram.histogramResult.ShallowMin, My.Forms.frmMinMaxHistogram.histogramResult.ShallowMax, My.Forms.frmMinMaxHistogram.histogramResult.SizeFilter, 0)
        End If

        If My.Forms.frmMinMaxHistogram.histogramResult.Shallow3Map = True Then
            UpdateStatusText("Building Shallow 3 Map")

            ' Regenerate the XML file for job
            My.Forms.frmMinMaxHistogram.BuildXmlFileForJob(CShort(My.Forms.frmMinMaxHistogram.ShallowColumn), My.Forms.frmMinMaxHistogram.histogramResult.ShallowMin, My.Forms.frmMinMaxHistogram.histogramResult.ShallowMax)

            Build("Shallow", 3, True, My.Forms.frmMinMaxHistogram.histogramResult.ShallowMin, My.Forms.frmMinMaxHistogram.histogramResult.ShallowMax, My.Forms.frmMinMaxHistogram.histogramResult.SizeFilter, 0)
        End If

        If My.Forms.frmMinMaxHistogram.histogramResult.DeepMap = True Then
            UpdateStatusText("Building Deep Map")

            ' Regenerate the XML file for job
            My.Forms.frmMinMaxHistogram.BuildXmlFileForJob(CShort(My.Forms.frmMinMaxHistogram.DeepColumn), My.Forms.frmMinMaxHistogram.histogramResult.DeepMin, My.Forms.frmMinMaxHistogram.histogramResult.DeepMax)

            ' Deep Map
            Build("Deep", 5, True, My.Forms.frmMinMaxHistogram.histogramResult.DeepMin, My.Forms.frmMinMaxHistogram.histogramResult.DeepMax, My.Forms.frmMinMaxHistogram.histogramResult.SizeFilter, 0)
        End If

        If My.Forms.frmMinMaxHistogram.histogramResult.AltitudeMap = True Then
            UpdateStatusText("Building Altitude Map")

            ' Regenerate the XML file for job
            My.Forms.frmMinMaxHistogram.BuildXmlFileForJob(CShort(My.Forms.frmMinMaxHistogram.AltitudeColumn), My.Forms.frmMinMaxHistogram.histogramResult.AltitudeMin, My.Forms.frmMinMaxHistogram.histogramResult.AltitudeMax)

            ' Altitude Map
            Build("Altitude", 6, True, My.Forms.frmMinMaxHistogram.histogramResult.AltitudeMin, My.Forms.frmMinMaxHistogram.histogramResult.AltitudeMax, My.Forms.frmMinMaxHistogram.histogramResult.SizeFilter, 0)
        End If

        FileHelper.CleanUpTemporaryFiles()
        My.Forms.frmMinMaxHistogram.Dispose()
        Me.Close()
    End Sub
    Private Sub Build(ColumnName As String, NumberOfColours As Short, CustomFilter As Boolean, MinZ As Double, MaxZ As Double, PolygonSizeFilter As Double, PercentageFilter As Double)
        ' Get the Current Customer, Farm and Field
        Dim customer = CustomerStoreAPI.GetState().selectedCustomer
        Dim farm = CustomerStoreAPI.GetState().selectedFarm
        Dim field = CustomerStoreAPI.GetState().selectedField

        ' Example: "Shallow" with 3 colours gives "Shallow3", which keeps it apart from the
        ' 5-colour Shallow map in the file name and the upload description.
        Dim CMDesc = If(NumberOfColours = 3, ColumnName & "3", ColumnName)

        ' Get the PWXML for the sample points
        Dim mySamplePWXML As New PWXML()
        mySamplePWXML.PWXMLHeader.FarmName = farm.Name
        mySamplePWXML.PWXMLHeader.FieldName = field.Name
        mySamplePWXML.PWXMLHeader.FieldId = field.Id.ToString()
        mySamplePWXML.PWXMLHeader.OpTypeName = "Contour-" & CMDesc
        Dim myFileName = mySamplePWXML.CreateXMLFileNameOnly()

        ' Create new PWContour for the contour map
        Dim mypwcont As New PWContour()

        mypwcont.BoundaryFile = FileHelper.GStatFolder & "boundary.xml"
        mypwcont.InputFile = FileHelper.GStatFolder & "sample.xml"

        ' Every caller passes 0, so no percentage filtering is applied.
        mypwcont.FilterPercentage = CType(PercentageFilter, Single)

        mypwcont.DataColumn = ColumnName
        mypwcont.ColourCount = CType(NumberOfColours, Integer)

        mypwcont.SizeFilter = PolygonSizeFilter

        mypwcont.Central3ColourPercentage = 0F
        mypwcont.MostAgressiveFilter = False

        mypwcont.OutputFile = FileHelper.GStatFolder & myFileName

        mypwcont.ColorRangeFileName = ""

        ' Do we use a custom range on the zfilters
        If CustomFilter = True Then
            mypwcont.CustomZFilter = True
            mypwcont.MinZ = MinZ
            mypwcont.MaxZ = MaxZ
        End If

        ' When GStatRun returns False, nothing is stamped, drawn or uploaded for this map.
        If mypwcont.GStatRun(FileHelper.GStatFolder) = True Then

            Dim mapType As String = ColumnName
            If ColumnName = "Shallow" And NumberOfColours = 3 Then
                mapType = "Shallow3"
            End If
            ' This marks the output as Shallow, Shallow3, Deep or Altitude. mapType always equals
            ' CMDesc.
            UpdateSubType(mypwcont.OutputFile, mapType)

            ' For the purposes of the mini map, I Need the Image in PNG format
            Snapshot.CreateSnapshotFromPWXMLUsingMercator(mypwcont.OutputFile, "", 1000, 1000, False, ColumnName, System.Drawing.Color.Red, "", Nothing)

            BuildLegend(mypwcont, ColumnName, NumberOfColours)

            ' Upload the Mapfiles (XML, PNG, LEGEND, EXT)
            Dim FilesToUpload = New List(Of String) From {
                mypwcont.OutputFile,
                mypwcont.OutputFile.Replace(".xml", ".png"),
                mypwcont.OutputFile.Replace(".xml", ".leg"),
                mypwcont.OutputFile.Replace(".xml", ".ext")
            }


            ' For example, "C:\g\Contour.xml" becomes "Contour", which is used as the map name.
            Dim filename = System.IO.Path.GetFileName(mypwcont.OutputFile).Replace(".xml", "")
            ' Adds the new map record for the XML and PNG in the new API and uploads both
            APIFileIO.AddMapJobAndFiles(
                customer,
                field,
                FilesToUpload,
                MapDTO.MapTypeEnum.CONTOUR_MAP,
                0.0F,
                filename,
                If(NumberOfColours = 3, ColumnName & "3", ColumnName),
                NewMapDTO.SourceTypeForFieldEnum.CONVERTCOORDS
            )
        End If

    End Sub

    Private Sub BuildLegend(mypwcont As PWContour, columnName As String, numColours As Short)
        If columnName = "Altitude" Then
            BuildAltitudeLegend(mypwcont)
        End If

        If columnName = "Deep" Then
            Build5ColourConductivityLegend(mypwcont)
        End If

        If columnName = "Shallow" And numColours = 5 Then
            Build5ColourConductivityLegend(mypwcont)
        End If

        If columnName = "Shallow" And numColours = 3 Then
            Build3ColourConductivityLegend(mypwcont)
        End If
    End Sub

    Private Sub BuildAltitudeLegend(mypwcont As PWContour)
        Dim itm As Long
        Dim myLegend As SnapshotLegend

        myLegend = New SnapshotLegend(False)

        myLegend.colors.Clear()
        myLegend.text.Clear()

        ' Index 0 is skipped. With GetNumColours() = 6, items 1 to 5 give "< r1", then "r2 - r3",
        ' "r3 - r4", "r4 - r5", then "> r5". Colours and text stay paired one for one.
        For itm = 1 To mypwcont.GetNumColours() - 1
            myLegend.colors.Add(System.Drawing.Color.FromArgb(CType(mypwcont.GetColor(itm), Integer)))
            If itm = 1 Then
                myLegend.text.Add("< " & Math.Round(mypwcont.GetRange(itm), 2).ToString())
            End If
            If itm > 1 And itm < mypwcont.GetNumColours() - 1 Then
                Dim T1 As Double = mypwcont.GetRange(itm)
                Dim T2 As Double = mypwcont.GetRange(itm + 1)
                ' 0.01 is taken off the upper bound so neighbouring labels don't share a value at
                ' 2 decimals. For example, 10 and 12.5 give "10 - 12.49".
                myLegend.text.Add(Math.Round(T1, 2).ToString() & " - " & Math.Round(T2 - 0.01, 2).ToString())
            End If
            If itm = mypwcont.GetNumColours() - 1 Then
                myLegend.text.Add("> " & Math.Round(mypwcont.GetRange(itm), 2).ToString())
            End If
        Next itm

        myLegend.WriteLegendFile(mypwcont.OutputFile)

    End Sub

    Private Sub Build5ColourConductivityLegend(mypwcont As PWContour)

        Dim myLegend As SnapshotLegend

        myLegend = New SnapshotLegend(False)
        myLegend.colors.Clear()
        myLegend.text.Clear()

        ' Colours run from dark brown for High to yellow for Low. Each colour has one matching
        ' text entry at the same index.
        myLegend.colors.Add(System.Drawing.Color.FromArgb(60, 30, 0))
        myLegend.text.Add("High")
        myLegend.colors.Add(System.Drawing.Color.FromArgb(109, 86, 0))
        myLegend.text.Add(" ")
        myLegend.colors.Add(System.Drawing.Color.FromArgb(158, 142, 0))
        myLegend.text.Add(" ")
        myLegend.colors.Add(System.Drawing.Color.FromArgb(207, 198, 0))
        myLegend.text.Add(" ")
        myLegend.colors.Add(System.Drawing.Color.FromArgb(255, 255, 0))
        myLegend.text.Add("Low")
        myLegend.WriteLegendFile(mypwcont.OutputFile)

    End Sub

    Private Sub Build3ColourConductivityLegend(mypwcont As PWContour)

        Dim myLegend As SnapshotLegend


        myLegend = New SnapshotLegend(False)
        myLegend.colors.Clear()
        myLegend.text.Clear()


        ' This uses the 1st, 3rd and 5th colours of the 5-colour legend, so both legends share
        ' their end colours.
        myLegend.colors.Add(System.Drawing.Color.FromArgb(60, 30, 0))
        myLegend.text.Add("High")
        myLegend.colors.Add(System.Drawing.Color.FromArgb(158, 142, 0))
        myLegend.text.Add(" ")
        myLegend.colors.Add(System.Drawing.Color.FromArgb(255, 255, 0))
        myLegend.text.Add("Low")
        myLegend.WriteLegendFile(mypwcont.OutputFile)


    End Sub
    Private Sub UpdateSubType(filename As String, subType As String)
        Dim mypwxml As New PWXML()

        ' Loads the XML file and all data
        If mypwxml.LoadXMLFile(filename) = True Then
            mypwxml.ReadWholeJob()

            ' Update the XML File with the new Operation Sub Type
            mypwxml.PWXMLHeader.OpSubtypename = subType

            ' Save the new content on top of the existing file
            mypwxml.WriteXMLDataToDisk(filename, "Core", True, "WT3")
        End If
    End Sub

    Private Sub frmBuildContourMap_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dialog.UpdateSizeAndPosition()
    End Sub

    ''' <summary>
    ''' The caller shows the same instance again for the next map, so the next showing builds again.
    ''' </summary>
    Private Sub frmBuildContourMap_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        isBuilding = False
    End Sub
End Class
