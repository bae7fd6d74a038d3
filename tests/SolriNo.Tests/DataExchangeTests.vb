Imports System.IO
Imports System.Reflection
Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' The Data Exchange tab: CSV and shapefile imports, shapefile and ISOXML exports from their
''' ImportView / ExportView tiles through the wizard pages, the job grid's Export Selected, the
''' Fenvilia export and the template pages' paging.
''' </summary>
Public Class DataExchangeTests

    ''' <summary>
    ''' Adds the team's Id and the Data Exchange wizard to FieldContext, since most of these tests
    ''' reach for both.
    ''' </summary>
    Friend Class Opened
        Inherits FieldContext
        Public ReadOnly Property TeamId As Long
            Get
                Return Team.Id
            End Get
        End Property
        Public ReadOnly Property Wizard As WizardView
            Get
                ' The wizard view of the Data Exchange layout. Tiles load their first page into
                ' its FormPanel, and later pages are found among its Controls.
                Return Main.MainLayout1.mainView.DataExchangeLayout.wizardView
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Opens the main window for a new paid user with a customer, farm and field, selects the
    ''' field (or the farm) and brings the Data Exchange tab to the front.
    ''' </summary>
    Friend Shared Function OpenField(Optional selectFarm As Boolean = False, Optional boundary As MapDTO.MapTypeEnum? = Nothing, Optional externalId As String = Nothing) As Opened
        Dim c As New Opened
        ' A new paid account is made each time, so the team starts empty.
        c.Team = SignIn().Teams.First()
        ' Without an outside reference, the customer, farm and field are made through REST, and
        ' the field gets an area of 0.
        If externalId Is Nothing Then
            c.Customer = BlackBoxAPI.customerControllerApi.AddCustomer(c.TeamId, New NewCustomerDTO() With {.Name = "Exchange Farms Ltd"})
            c.Farm = BlackBoxAPI.farmControllerApi.AddFarm(c.TeamId, c.Customer.Id, New NewFarmDTO(name:="Vale Farm", defaultAreaUnit:=FarmDTO.DefaultAreaUnitEnum.HECTARES))
            c.Field = BlackBoxAPI.fieldControllerApi.AddField(c.TeamId, c.Farm.Id, FieldHandler.BuildNewFieldDTO("Top Field", 0))
        Else
            ' Records linked to an outside system come in through the recording service with its references.
            BBCoreWSHelper.LogOut()
            BBCoreWSHelper.GetCompanyId()
            ' One reference id gives three distinct references by prefix. With the id "ab12cd",
            ' the customer gets "Cab12cd", the farm "Fab12cd" and the field "Lab12cd".
            Dim customer = CustomerInfoWS.AddCustomerWithExternalId("Exchange Farms Ltd", "C" & externalId)
            Dim farm = FarmInfoWS.AddFarmWithExternalId(customer.data.CustomerGuid, "Vale Farm", "F" & externalId)
            FieldInfoWS.AddFieldWithExternalId(farm.data.FarmGuid, "Top Field", "L" & externalId)
            ' The records are then read back through REST by those references, so both paths leave
            ' REST DTOs in the context.
            c.Customer = BlackBoxAPI.customerControllerApi.GetCustomerByExternalReferenceId(c.TeamId, "C" & externalId)
            c.Farm = BlackBoxAPI.farmControllerApi.GetFarmByExternalReferenceId(c.TeamId, "F" & externalId)
            c.Field = BlackBoxAPI.fieldControllerApi.GetFieldByExternalReferenceId(c.TeamId, "L" & externalId)
        End If
        ' The farm is read again from the server on both paths, so c.Farm holds its stored state.
        c.Farm = BlackBoxAPI.farmControllerApi.GetFarmById(c.TeamId, c.Farm.Id)
        c.Main = BackEnd.OpenMain()
        Dim view = c.Main.MainLayout1.mainView.CustomerView
        ' Tree nodes are found by key, which is the record's Id. Expanding the customer loads its
        ' farms so that the farm node can be selected.
        view.TreeCustomerList.Nodes.Find(c.Customer.Id, False).First().Expand()
        Application.DoEvents()
        view.selectFarmNode(c.Customer, c.Farm)
        Application.DoEvents()
        ' The boundary, a 100 m square at longitude -1, is uploaded while the farm is selected and
        ' before the field node is selected.
        If boundary.HasValue Then MapBuilder.UploadBoundary(c.Customer, c.Farm, c.Field, SquarePoints(-1.0), boundary.Value)
        ' Expanding the farm loads its fields, which selectFieldNodeByFieldId then looks through.
        view.TreeCustomerList.Nodes.Find(c.Customer.Id, False).First().Nodes.Find(c.Farm.Id, False).First().Expand()
        Application.DoEvents()
        view.selectFieldNodeByFieldId(c.Customer, c.Farm, c.Field.Id)
        Application.DoEvents()
        ' Selecting the farm after the field leaves the farm as the current node, for exports that
        ' work on a whole farm.
        If selectFarm Then
            view.selectFarmNode(c.Customer, c.Farm)
            Application.DoEvents()
        End If
        ' The tab is brought forward last, so the tiles act on the selection made above.
        c.Main.MainLayout1.mainView.tabMain.SelectedTab = c.Main.MainLayout1.mainView.tabDataExchange
        Application.DoEvents()
        Return c
    End Function

    ''' <summary>Clicks a tile (a PictureBox) of an import or export page as the user does.</summary>
    Friend Shared Sub ClickTile(tile As Control)
        ' A PictureBox has no PerformClick and OnClick is protected, so reflection raises its
        ' Click event instead.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tile, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Clicks the shapefile import tile and picks the file through the options page's Browse
    ''' button, as the user does; returns the options page.
    ''' </summary>
    Private Shared Function BrowseShapefileImport(c As Opened, shapefile As String) As ShapeImportSelectOptions
        ' The tile's handler loads its page into the main window's wizard, so the button of a
        ' fresh ImportView serves. The page is then found in c.Wizard's FormPanel.
        ClickTile(New ImportView().ShapeFileButton)
        Dim options = c.Wizard.FormPanel.Controls.OfType(Of ShapeImportSelectOptions)().Single()
        ' The dialog is primed to return the shapefile's path when Browse opens it.
        AnswerPathDialog(options.OpenFileDialog, shapefile)
        options.BrowseButton.PerformClick()
        Application.DoEvents()
        Return options
    End Function

    ''' <summary>The corners of a 100 m square near 52N as (longitude, latitude).</summary>
    Friend Shared Function Square(lon As Double) As (Double, Double)()
        ' These are the degrees per 100 m. Latitude is 100 / 111250 ≈ 0.000899. Longitude is 100 /
        ' (111320 × cos 52°) ≈ 100 / 68536 ≈ 0.001459, since a degree of longitude shrinks with
        ' the cosine of the latitude.
        Dim dLat = 100 / 111250.0, dLon = 100 / (111320.0 * Math.Cos(52 * Math.PI / 180))
        ' The corners go south-west, south-east, north-east, north-west, and the ring is left
        ' open, with the first corner not repeated.
        Return {(lon, 52.0), (lon + dLon, 52.0), (lon + dLon, 52 + dLat), (lon, 52 + dLat)}
    End Function

    Private Shared Function Maps(c As Opened) As List(Of MapDTO)
        Return BlackBoxAPI.mapControllerApi.GetMapsByFieldId(c.TeamId, c.Field.Id)
    End Function

    Friend Shared Function Jobs(c As Opened) As List(Of JobDTO)
        Return BlackBoxAPI.jobControllerApi.GetJobsByFieldId(c.TeamId, c.Field.Id)
    End Function

    ''' <summary>The field's one job, of the description, with its file fetched as the program does; returns the file's name.</summary>
    Friend Shared Function SingleJobFile(c As Opened, description As String) As String
        ' Single, so by now the field must have exactly one job.
        Dim job = Jobs(c).Single()
        Assert.Equal(description, job.Description)
        ' Downloads the job's files to local storage before returning its XML file's name.
        JobHandler.GetMissingJobFiles(c.Customer, job)
        Return APIFileIO.GetXMLFilenameForJob(job)
    End Function

    ''' <summary>
    ''' Formats with a point as the decimal separator whatever the culture, so the numbers never
    ''' bring an extra comma into the CSV lines.
    ''' </summary>
    Friend Shared Function Invariant(value As Double) As String
        Return value.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Shared Function SquarePoints(lon As Double) As List(Of GMap.NET.PointLatLng)
        ' PointLatLng takes latitude first, so each (longitude, latitude) pair is swapped.
        Return Square(lon).Select(Function(p) New GMap.NET.PointLatLng(p.Item2, p.Item1)).ToList()
    End Function

    ''' <summary>
    ''' Writes a shapefile of 100 m squares side by side, one per value, with the values in a
    ''' column of its table, through the program's own shapefile writers. With parts above 1 each
    ''' polygon holds that many squares, one above the other.
    ''' </summary>
    Private Shared Function WritePolygons(column As String, type As FieldType, values As String(), Optional parts As Integer = 1) As String
        Dim shape As New PWShape(1000, 5, -1.0, 52.0, -0.98, 52.001, 0, 0, 0, 0)
        Dim table As New PWDBase(DBFFILETYPE.e_dBaseIII, 2026, 1, 1)
        ' One column, 30 characters wide, holds the values.
        table.AddDBFField(column, type, 30, 0)
        For i = 0 To values.Length - 1
            ' Each square starts 0.0015° east of the last. That is more than its width of about
            ' 0.001459°, so neighbouring squares do not touch.
            Dim corners = Square(-1.0 + i * 0.0015)
            ' The polygon's box runs from the south-west corner to the north-east corner.
            shape.AddPolygonObject(corners(0).Item1, corners(0).Item2, corners(2).Item1, corners(2).Item2)
            ' Record numbers start at 1.
            shape.AddPWShapeRecord(i + 1, ShapeType.POLYGON)
            For part = 0 To parts - 1
                For Each p In corners
                    ' Each part repeats the four corners 0.002° further north. That is more than a
                    ' square's height of about 0.000899°, so the parts are separate squares.
                    shape.AddPointToPolygonObject(i, p.Item1, p.Item2 + part * 0.002)
                Next
            Next
            Dim polygon = shape.PWShapePolygons(i)
            polygon.PWShapeNumParts = parts
            ' Each part starts at its own point index; with parts = 2 the starts are 0 and 4.
            polygon.PWShapeParts = Enumerable.Range(0, parts).Select(Function(part) part * corners.Length).ToArray()
            shape.PWShapePolygons(i) = polygon
            ' Each polygon's value goes into a new table record, in the same order as the
            ' polygons.
            table.SetRecordValueForColumnForText(0, table.AddDBFRecord(), values(i), 30)
        Next
        ' The .shp, .shx and .dbf files share one name so that readers find them together.
        Dim shapefile = Path.Combine(TempFolder("exchange"), "polygons.shp")
        shape.WriteShapeFile(shapefile)
        shape.WriteShxFile(Path.ChangeExtension(shapefile, "shx"))
        table.DBFWriteFile(Path.ChangeExtension(shapefile, "dbf"))
        Return shapefile
    End Function

    <Fact>
    Public Sub CsvBoundaryImportStoresTheFieldBoundaryAndSavesTheTemplate()
        Dim folder = TempFolder("exchange")
        Dim csv = Path.Combine(folder, "boundary.csv")
        ' The file holds a header row, one row to skip, and then the four corners with latitude
        ' before longitude.
        File.WriteAllLines(csv, {"lat,lon", "exported,today"}.Concat(Square(-1.0).Select(Function(p) Invariant(p.Item2) & "," & Invariant(p.Item1))))
        Dim c = OpenField()
        Try
            ClickTile(New ImportView().CSVFileButton)
            Dim pick = c.Wizard.FormPanel.Controls.OfType(Of CSVFileSelect)().Single()
            pick.FilenameText.Text = csv
            ' The list shows CSVFileSelect.FileTypes in order, so the Boundary entry is chosen by
            ' its index there.
            pick.DataTypeListBox.SelectedIndex = Array.IndexOf(CSVFileSelect.FileTypes, CSVFileType.Boundary)
            pick.FirstRowAsHeaderCheckBox.Checked = True
            ' Skips the "exported,today" row that follows the header.
            pick.RowsToSkipNumeric.Value = 1
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()
            Dim options = c.Wizard.Controls.OfType(Of CSVFileSelectOptions)().Single()
            ' Combo index 2 picks the longitude column and index 1 the latitude column. The saved
            ' template below stores them one lower, as 1 and 0.
            options.LongitudeComboBox.SelectedIndex = 2
            options.LatitudeComboBox.SelectedIndex = 1
            ' The preview leaves out the row to skip.
            options.PreviewButton.PerformClick()
            ' The error label's text is passed as the failure message, so a preview error shows in
            ' the test output.
            Assert.False(options.ErrorLabel.Visible, options.ErrorLabel.Text)
            options.FieldBoundaryRadioButton.Checked = True
            options.SaveTemplateCheckBox.Checked = True
            options.TemplateNameText.Text = "Lat first"
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()

            Dim boundary = Maps(c).Single()
            Assert.Equal(MapDTO.MapTypeEnum.FieldBoundary, boundary.MapType.Value)
            CSVImportTemplateHelper.Load()
            ' Last picks the newest template of that name if there are several.
            Dim saved = CSVImportTemplateHelper.CSVImportTemplates.Last(Function(t) t.TemplateName = "Lat first")
            Assert.Equal({1S, 0S}, {saved.LongitudeColumn, saved.LatitudeColumn})
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CsvSampleImportWithASavedTemplateStoresTheSampleJob()
        Dim folder = TempFolder("exchange")
        Dim csv = Path.Combine(folder, "samples.csv")
        Dim corners = Square(-1.0)
        ' Each row holds a sample number, a filler, then longitude and latitude. The points lie
        ' 0.0003° and 0.0006° in from the square's south-west corner, inside its extent of about
        ' 0.00146° by 0.0009°.
        File.WriteAllLines(csv, {"A1,x," & Invariant(corners(0).Item1 + 0.0003) & "," & Invariant(corners(0).Item2 + 0.0003), "A2,x," & Invariant(corners(0).Item1 + 0.0006) & "," & Invariant(corners(0).Item2 + 0.0006)})
        CSVImportTemplateHelper.Load()
        ' The template maps column 0 to the sample number and columns 2 and 3 to longitude and
        ' latitude. Its unique name keeps it apart from templates already saved.
        CSVImportTemplateHelper.Add(New CSVImportTemplate With {.TemplateName = "Lab " & Guid.NewGuid().ToString("N"), .CSVFileType = CSVFileType.SamplePoints, .SampleNumber = 0, .LongitudeColumn = 2, .LatitudeColumn = 3})
        Dim c = OpenField()
        Try
            ClickTile(New ImportView().CSVFileButton)
            Dim pick = c.Wizard.FormPanel.Controls.OfType(Of CSVFileSelect)().Single()
            pick.FilenameText.Text = csv
            pick.DataTypeListBox.SelectedIndex = Array.IndexOf(CSVFileSelect.FileTypes, CSVFileType.SamplePoints)
            ' The template just added is expected to be last in the list.
            pick.TemplateComboBox.SelectedIndex = pick.TemplateComboBox.Items.Count - 1
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()
            ' The template supplies the columns, so the options page is passed with Next alone.
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()

            ' The job's XML must hold both sample numbers.
            Dim xml = File.ReadAllText(SingleJobFile(c, "Grid Based"))
            Assert.Contains("A1", xml)
            Assert.Contains("A2", xml)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    ''' <summary>A 100 m square boundary written by the program's own shapefile export.</summary>
    Private Shared Function BoundaryShapefile(c As Opened) As String
        Dim folder = TempFolder("exchange")
        ' The program builds its own boundary XML for the square, and the converter then writes it
        ' as a shapefile into the folder.
        Dim xml = MapBuilder.BuildBoundaryPWXML(c.Customer, c.Farm, c.Field, SquarePoints(-1.0)).First()
        Assert.True(ImportHelper.ConvertPWXMLToBoundaryShape(FileHelper.TempFolder & xml, folder & Path.DirectorySeparatorChar))
        ' Single expects the converter's shapefile to be the only one in the folder.
        Return Directory.GetFiles(folder, "*.shp").Single()
    End Function

    <Fact>
    Public Sub ShapefileBoundaryImportStoresTheWorkingBoundary()
        Dim c = OpenField()
        Try
            Dim shapefile = BoundaryShapefile(c)
            Dim options = BrowseShapefileImport(c, shapefile)
            Assert.Equal(shapefile, options.ShapeFilenameTextBox.Text)
            ' Data type 0, with no radio button changed, stores the boundary as a working
            ' boundary.
            options.DataTypeListBox.SelectedIndex = 0
            ' Next is enabled once a file and a data type are chosen.
            Assert.True(c.Wizard.NextButton.Enabled)
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()

            Assert.Equal(MapDTO.MapTypeEnum.WorkingBoundary, Maps(c).Single().MapType.Value)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ShapefileFieldBoundaryImportSetsTheFieldAndWorkingAreas()
        Dim c = OpenField()
        Try
            Dim options = BrowseShapefileImport(c, BoundaryShapefile(c))
            options.DataTypeListBox.SelectedIndex = 0
            options.FieldBoundaryRadioButton.Checked = True
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()

            ' Both the field area and the working area are the boundary's.
            Dim area = Maps(c).Single().Area.Value
            Dim field = BlackBoxAPI.fieldControllerApi.GetFieldById(c.TeamId, c.Field.Id)
            ' The field size and the working size must both match the map's area to four decimal
            ' places.
            Assert.Equal(area, FieldHandler.GetFieldSize(field, FieldSizeDTO.SizeTypeEnum.FIELD).Size, 4)
            Assert.Equal(area, FieldHandler.GetFieldSize(field, FieldSizeDTO.SizeTypeEnum.WORKING).Size, 4)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ShapefileSamplePointsImportStoresANumberedSampleJob()
        Dim c = OpenField()
        Try
            ' The input is a sample plan written by the program's own shapefile export.
            Dim folder = TempFolder("exchange")
            ' Three points stepping 0.0003° east and 0.0002° north, numbered "1" to "3".
            Dim points = Enumerable.Range(1, 3).Select(Function(i) New SamplePointLatLng(-1.0 + i * 0.0003, 52.0 + i * 0.0002, i.ToString())).ToList()
            Dim xml = JobBuilder.BuildSamplePWXML(c.Customer, c.Farm, c.Field, points, "Grid Based").First()
            ' Writes the sample plan as individual soil sample points.
            Assert.True(ShapeExportHelper.ExportIndividualSoilSamplesFile(FileHelper.TempFolder & xml, folder & Path.DirectorySeparatorChar, c.Field.Name))
            Dim shapefile = Directory.GetFiles(folder, "*.shp").Single()
            Dim options = BrowseShapefileImport(c, shapefile)
            ' The data type is chosen by its text rather than its index.
            options.DataTypeListBox.SelectedItem = "Sample Points"
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()

            Dim pwxml As New Alriria.Libraries.PWXML.Win32.PWXML
            ' The job's XML is parsed, header first and then the whole job, to count its points.
            Assert.True(pwxml.LoadXMLFile(SingleJobFile(c, "Grid Based")))
            pwxml.ReadXMLHeaderRecord()
            pwxml.ReadWholeJob()
            Assert.Equal(3, pwxml.PWXMLPointCount)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ShapefileMultiFieldImportCreatesANamedFieldPerPolygon()
        Dim shapefile = WritePolygons("FIELD", FieldType.Charactor, {"North", "South"})
        Dim c = OpenField()
        Try
            Dim options = BrowseShapefileImport(c, shapefile)
            ' A multi-field import works on the field's farm.
            options.DataTypeListBox.SelectedItem = "Multi Field Boundary"
            Application.DoEvents()
            ' The label names the selected field's farm, which is where the new fields go.
            Assert.Equal("Farm: Vale Farm", options.SelectedFarmLabel.Text)
            ' The one table column, FIELD, supplies each new field's name.
            options.Column1ComboBox.SelectedIndex = 0
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()

            Dim fields = BlackBoxAPI.fieldControllerApi.GetFieldsByFarmId(c.TeamId, c.Farm.Id)
            ' The two polygons add two fields beside the existing "Top Field", and the names are
            ' sorted before comparing.
            Assert.Equal({"North", "South", "Top Field"}, fields.Select(Function(f) f.Name).OrderBy(Function(n) n))
            For Each field In fields.Where(Function(f) f.Name <> "Top Field")
                ' Each new field gets one map, its working boundary.
                Assert.Equal(MapDTO.MapTypeEnum.WorkingBoundary, BlackBoxAPI.mapControllerApi.GetMapsByFieldId(c.TeamId, field.Id).Single().MapType.Value)
            Next
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ShapefileZoneMapImportStoresOneZoneMapOfAllPolygons()
        Dim shapefile = WritePolygons("ZONE", FieldType.Charactor, {"A", "B"}, parts:=2)
        Dim c = OpenField()
        Try
            Dim options = BrowseShapefileImport(c, shapefile)
            ' The preview draws each part of the two-part polygons as a square of its own.
            Dim preview = options.MapPanel.Controls.OfType(Of GMap.NET.WindowsForms.GMapControl)().Single().Overlays.Single(Function(o) o.Id = "ShapeFile")
            ' Two polygons of two parts each give four drawn squares of four corners each.
            Assert.Equal({4, 4, 4, 4}, preview.Polygons.Select(Function(p) p.Points.Count))
            options.DataTypeListBox.SelectedItem = "Zone Map"
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()

            Dim zones = Maps(c).Single()
            Assert.Equal(MapDTO.MapTypeEnum.ZoneMap, zones.MapType.Value)
            ' Downloads the zone map's files before its XML is read.
            MapHandler.GetMissingMapFiles(c.Customer, zones)
            Dim pwxml As New Alriria.Libraries.PWXML.Win32.PWXML
            Assert.True(pwxml.LoadXMLFile(APIFileIO.GetXMLFilenameForMap(zones)))
            pwxml.ReadXMLHeaderRecord()
            pwxml.ReadWholeJob()
            Assert.Equal(6, pwxml.PWXMLHeader.OptypeId)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ShapefileVrtImportStoresASeedPlanWithTheRates()
        Dim shapefile = WritePolygons("RATE", FieldType.Numeric, {"150", "180"})
        Dim c = OpenField()
        Try
            Dim options = BrowseShapefileImport(c, shapefile)
            options.DataTypeListBox.SelectedItem = "VRT Map"
            ' Column 0 holds the rates, and the second choice makes the plan a seed plan.
            options.Column1ComboBox.SelectedIndex = 0
            options.Column2ComboBox.SelectedItem = "Seed VRT"
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()

            ' The seed job's XML must hold both rates.
            Dim xml = File.ReadAllText(SingleJobFile(c, "Seed"))
            Assert.Contains("150", xml)
            Assert.Contains("180", xml)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub JobGridExportSelectedWritesTheSamplePlanAsShapefile()
        Dim c = OpenField()
        Try
            ' A three-point sample job is uploaded directly, without the wizard.
            Dim points = Enumerable.Range(1, 3).Select(Function(i) New SamplePointLatLng(-1.0 + i * 0.0003, 52.0 + i * 0.0002, i.ToString())).ToList()
            JobBuilder.UploadSampleJob(c.Customer, c.Farm, c.Field, points, "Grid Based")
            Dim view = c.Main.MainLayout1.mainView
            ' The job grid is on the Map tab. The farm and then the field are selected so that the
            ' grid lists the field's jobs.
            view.tabMain.SelectedTab = view.tabMap
            view.CustomerView.selectFarmNode(c.Customer, c.Farm)
            Application.DoEvents()
            view.CustomerView.selectFieldNodeByFieldId(c.Customer, c.Farm, c.Field.Id)
            Application.DoEvents()
            ' The row whose sixth cell reads "Job" is ticked in its first cell.
            view.JobGrid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(5).Value) = "Job").Cells(0).Value = True
            ' Updates the job toolbar after a tick set in code, as a click on the grid would.
            view.UpdateJobToolBar()
            Dim folder = TempFolder("exchange")
            ' When the format dialog shows, the folder dialog and the closing message are primed
            ' before the shapefile button is pressed.
            Dialogs.OnShown(Of ExportFormatDialog)(Sub(dialog)
                                                       AnswerPathDialog(c.Main.FolderBrowserDialog1, folder)
                                                       AnswerMessageBox(DialogResult.OK)
                                                       dialog.ShapefileButton.PerformClick()
                                                   End Sub)
            view.ExportSelectedToolStripMenuItem.PerformClick()
            Application.DoEvents()

            Dim written = Directory.GetFiles(folder, "*.shp").Single()
            ' The name is the field name without its space, followed by "-Samples".
            Assert.Equal("TopField-Samples.shp", Path.GetFileName(written))
            Dim shape As New PWShape
            Assert.True(shape.ReadShapeFile(written))
            ' The shapefile holds the three sample points.
            Assert.Equal(3, shape.PWShapePoints.Count)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the shapefile export from its tile with no saved templates: the options are ticked,
    ''' saved under the name the user types, and the farm's fields are exported to a new folder,
    ''' whose one shapefile is returned, read.
    ''' </summary>
    Private Shared Function ExportShapefile(c As Opened, tick As Action(Of ShapeExportSelectOptions), templateName As String, fileName As String) As PWShape
        ' Both the saved file and the loaded list are cleared, so no earlier template is on offer.
        File.Delete(FileHelper.TemplateFolder & "ShapeExport.tem")
        ShapeExportTemplateHelper.ShapeExportTemplates.Clear()
        ClickTile(New ExportView().ShapeFileButton)
        tick(c.Wizard.FormPanel.Controls.OfType(Of ShapeExportSelectOptions)().Single())
        ' The input box is answered with the template name. Using ends that answer after the Next,
        ' so later prompts are left alone.
        Using AnswerInputBox("Options", templateName)
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()
        End Using
        Dim folder = TempFolder("exchange")
        ' The fields page takes the export folder as text.
        c.Wizard.Controls.OfType(Of ShapeExportSelectFields)().Single().ExportFolderText.Text = folder
        c.Wizard.NextButton.PerformClick()
        Application.DoEvents()

        Dim written = Directory.GetFiles(folder, "*.shp").Single()
        ' The file is named after the farm and what is exported, as the callers' expected names
        ' show.
        Assert.Equal(fileName, Path.GetFileName(written))
        Dim shape As New PWShape
        Assert.True(shape.ReadShapeFile(written))
        Return shape
    End Function

    <Fact>
    Public Sub ShapefileExportWritesTheFarmsWorkingBoundaries()
        Dim c = OpenField(selectFarm:=True, boundary:=MapDTO.MapTypeEnum.WorkingBoundary)
        Try
            Dim shape = ExportShapefile(c, Sub(options) options.WorkingBoundariesCheckBox.Checked = True, "Boundaries", "Vale Farm-Boundaries.shp")

            ' The polygon has at least the square's four corners; the ring may close by repeating
            ' its first point.
            Assert.True(shape.PWShapePolygons.Single().PWShapePoints.Count >= 4)
            ' The template is stored under the typed name, in quotes.
            Assert.Contains("""Boundaries""", File.ReadAllText(FileHelper.TemplateFolder & "ShapeExport.tem"))
            ' The fields page disabled the customer tree; the closed wizard gives it back.
            Assert.True(c.Main.MainLayout1.mainView.CustomerView.TreeCustomerList.Enabled)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub JohnDeereShapefileExportWritesTheFieldNamesOfTheBoundaries()
        Dim c = OpenField(selectFarm:=True, boundary:=MapDTO.MapTypeEnum.WorkingBoundary)
        Try
            File.Delete(FileHelper.TemplateFolder & "ShapeExport.tem")
            ShapeExportTemplateHelper.ShapeExportTemplates.Clear()
            ClickTile(New ExportView().ShapeFileButton)
            Dim options = c.Wizard.FormPanel.Controls.OfType(Of ShapeExportSelectOptions)().Single()
            options.WorkingBoundariesCheckBox.Checked = True
            ' This variant of the export writes each boundary's field name into the .dbf, which is
            ' read back below.
            options.ShapefileJohnDeereButton.PerformClick()
            Using AnswerInputBox("Options", "Boundaries")
                c.Wizard.NextButton.PerformClick()
                Application.DoEvents()
            End Using
            Dim folder = TempFolder("exchange")
            c.Wizard.Controls.OfType(Of ShapeExportSelectFields)().Single().ExportFolderText.Text = folder
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()

            Dim table As New PWDBase
            Assert.True(table.DBFReadFile(Path.Combine(folder, "Vale Farm-Boundaries.dbf")))
            ' Field 1 of the one record holds the name, and Trim removes the fixed-width padding.
            Assert.Equal("Top Field", table.DBFRecords.Single().DBFRecordField(1).Trim())
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ShapefileExportWritesAnImportedNitrogenPlan()
        Dim shapefile = WritePolygons("RATE", FieldType.Numeric, {"40", "60"})
        Dim c = OpenField()
        Try
            Dim import = BrowseShapefileImport(c, shapefile)
            import.DataTypeListBox.SelectedItem = "VRT Map"
            import.Column1ComboBox.SelectedIndex = 0
            import.Column2ComboBox.SelectedItem = "Nitrogen VRT"
            ' The third choice marks the plan as the second application, stored as the job
            ' description "N - 2".
            import.Column3ComboBox.SelectedItem = "2nd application"
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()
            Assert.Equal("N - 2", Jobs(c).Single().Description)
            ' The farm and the tab are selected again so that the export works on the whole farm.
            c.Main.MainLayout1.mainView.CustomerView.selectFarmNode(c.Customer, c.Farm)
            c.Main.MainLayout1.mainView.tabMain.SelectedTab = c.Main.MainLayout1.mainView.tabDataExchange
            Application.DoEvents()

            Dim shape = ExportShapefile(c, Sub(options)
                                               options.VRTPlansOtherCheckBox.Checked = True
                                               options.N2appCheckBox.Checked = True
                                           End Sub, "Nitrogen", "Vale Farm-VRTN2.shp")
            ' One polygon for each rate in the imported plan.
            Assert.Equal(2, shape.PWShapePolygons.Count)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub IsoXmlExportWritesTheTaskDataFileInTheChosenFolder()
        Dim c = OpenField(selectFarm:=True, boundary:=MapDTO.MapTypeEnum.WorkingBoundary)
        Try
            ClickTile(New ExportView().ISOXMLButton)
            Dim options = c.Wizard.FormPanel.Controls.OfType(Of ISOXMLExportSelectOptions)().Single()
            options.ExportBoundaryCheckBox.Checked = True
            ' VRT is off, so the check only looks for the task data file and not at what it holds.
            options.ExportVRTCheckBox.Checked = False
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()
            Dim fields = c.Wizard.Controls.OfType(Of ISOXMLExportSelectFields)().Single()
            Dim folder = TempFolder("exchange")
            ' The folder dialog is primed before the fields page's button opens it.
            AnswerPathDialog(fields.FolderBrowserDialog, folder)
            fields.ExportFolderButton.PerformClick()
            Application.DoEvents()
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()

            ' Boundaries go into the task data only with the VRT tasks they belong to.
            Dim taskData = Directory.GetFiles(folder, "TASKDATA.XML", SearchOption.AllDirectories).Single()
            ' The file's content must name the ISO 11783 task data root.
            Assert.Contains("ISO11783_TaskData", File.ReadAllText(taskData))
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub FenviliaExportWritesGeoJsonAndTriesTheAccountsFtpServer()
        FileHelper.SetupProgramDirectories()
        ' The config is written before the export so that the account reads as having its own
        ' server, as the check below asserts.
        Dim config = FileHelper.DataFolder & "FenviliaConfig.txt"
        ' The account's server is this machine, on a port where no FTP server answers.
        File.WriteAllLines(config, {SolriNo.Settings.base64Encode("127.0.0.1:1"), SolriNo.Settings.base64Encode("op"), SolriNo.Settings.base64Encode("pw"), "North Operator"})
        Dim messages As New List(Of String)
        ' Export message boxes are answered by polling. Every 50 ms the timer looks for a visible
        ' box, reads its private text through reflection, records it and closes the box with OK.
        Dim answering As New Timer With {.Interval = 50}
        AddHandler answering.Tick, Sub()
                                       Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm")
                                       If box Is Nothing Then Return
                                       messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                       box.DialogResult = DialogResult.OK
                                   End Sub
        ' An outside reference links the records, so the field has the reference that the JSON
        ' must carry.
        Dim c = OpenField(externalId:=Guid.NewGuid().ToString("N").Substring(0, 6))
        Try
            ' The boundary's files, built under the given name.
            Dim boundaryFiles = Function(name As String) MapBuilder.BuildBoundaryPWXML(c.Customer, c.Farm, c.Field, SquarePoints(-1.0)).Select(
                Function(f)
                    ' Each built file is renamed to the given name, keeping its extension, so the
                    ' stored file names follow that name.
                    File.Move(FileHelper.TempFolder & f, FileHelper.TempFolder & name & Path.GetExtension(f))
                    Return name & Path.GetExtension(f)
                End Function).ToList()
            ' The map is stored under the name that the export file takes.
            APIFileIO.AddMapJobAndFiles(c.Customer, c.Field, boundaryFiles("TeamA-Cust-TopField-Boundary"), MapDTO.MapTypeEnum.FieldBoundary, 1, "TeamA-Cust-TopField-Boundary")
            Dim export As New ExportView
            Assert.True(FenviliaSettings.IsFenviliaAccount())
            ClickTile(export.FenviliaButton)
            Dim page = c.Wizard.FormPanel.Controls.OfType(Of FenviliaExport)().Single()
            ' The page lists one file, the map just stored.
            Assert.Equal(1, page.ListOfFiles.Items.Count)
            ' The timer starts only now, so it answers just the export's boxes.
            answering.Start()
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()

            ' The recorded messages become the failure text.
            Assert.True(File.Exists(FileHelper.ExportFolder & "TeamA-Cust-TopField-Boundary.json"), String.Join(" / ", messages))
            Dim json = File.ReadAllText(FileHelper.ExportFolder & "TeamA-Cust-TopField-Boundary.json")
            Assert.Contains("FeatureCollection", json)
            ' The field's reference must appear as a quoted value in the GeoJSON.
            Assert.Contains("""L" & c.Field.ExternalLink.ReferenceId.Substring(1) & """", json)
            ' No FTP server answers on port 1, so the upload fails with this message before the
            ' count is shown.
            Assert.StartsWith("Unable to connect to the Fenvilia server", messages(0))
            Assert.Equal("1 files have been created", messages(1))

            ' A second map and an in-progress soil zone collection job, which gives the scan date:
            ' each of the three files keeps a name of its own.
            APIFileIO.AddMapJobAndFiles(c.Customer, c.Field, boundaryFiles("TeamA-Cust-TopField-Zones"), MapDTO.MapTypeEnum.FieldBoundary, 1, "TeamA-Cust-TopField-Zones")
            APIFileIO.AddJobAndFiles(c.Customer, c.Field, boundaryFiles("TeamA-Cust-Scan-Veris"), JobDTO.JobTypeEnum.SOILZONECOLLECTION, JobDTO.StatusEnum.INPROGRESS, "TeamA-Cust-Scan-Veris", "Scan", 0, 0, New List(Of NewAssociationDTO), New List(Of NewAssociationDTO))
            c.Main.MainLayout1.mainView.tabMain.SelectedTab = c.Main.MainLayout1.mainView.tabDataExchange
            ClickTile(export.FenviliaButton)
            c.Wizard.NextButton.PerformClick()
            Application.DoEvents()
            ' Three files this time: one for each of the two maps and one for the job.
            Assert.Equal("3 files have been created", messages.Last())
            ' There are still three files on disk, because the first export's file is written
            ' again under the same name.
            Assert.Equal(3, Directory.GetFiles(FileHelper.ExportFolder, "*.json").Length)
        Finally
            ' Stops the timer and removes the config so that other tests see an ordinary account.
            answering.Dispose()
            File.Delete(config)
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TemplatePagesMoveToTheNextLastAndFirstPage()
        Dim who = SignIn()
        BlackBoxAPI.customerControllerApi.AddCustomer(who.Teams.First().Id, New NewCustomerDTO() With {.Name = "Hill Farm Ltd"})
        ' The templates need an input product, and a lime input gives them one.
        Dim lime = BlackBoxAPI.inputProductControllerApi.AddLimeInput(who.Group.Id, New NewLimeInputDTO(0, 0, "Calcium lime", New NewNutrientElementsDTO(), Nothing) With {.LimeNV = 52})
        For i = 1 To 27
            ' 27 templates named T01 to T27; the two-digit numbers keep name order and number
            ' order alike.
            BlackBoxAPI.vrtControllerApi.AddVRTemplate(who.Company.Id, who.Group.Id, New NewVRTemplateDTO(lime.Id, 5, "T" & i.ToString("00"), 6.5, New List(Of NewVRTBandDTO) From {New NewVRTBandDTO("#F9DA78", 6.0, 2)}))
        Next
        Dim main = BackEnd.OpenMain()
        Try
            main.AccountSettings.AccountSettingsButton.PerformClick()
            Dim config = main.MainLayout1.configView
            config.TemplateButton.PerformClick()
            Dim templates = config.ConfigPanel.Controls.OfType(Of TemplateView)().Single()
            Dim link = templates.FilterLinksView.GetFilterLinks().Single(Function(l) l.Text = "VR Lime")
            ' OnLinkClicked is protected, so reflection raises the click of the "VR Lime" filter
            ' link.
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(Nothing)})
            Dim view = templates.MainTemplateView.Controls.OfType(Of VRTemplateView)().Single()
            Dim pager = view.PaginationPanel.Controls.OfType(Of Pagination)().Single()
            ' The names are read again on each call, since changing the page replaces the cards.
            Dim names = Function() view.CardLayoutPanel.Controls.OfType(Of ConfigCard)().Select(Function(card) CType(card.Tag, VRTemplateDTO).Name).ToArray()
            ' A page holds 25 cards, so 27 templates make two pages: 25 cards, then 2.
            Assert.Equal(25, names().Length)

            pager.nextPage.PerformClick()
            Assert.Equal({"T26", "T27"}, names())
            ' Back on the first page, which starts with T01.
            pager.firstPage.PerformClick()
            Assert.Equal("T01", names().First())
            pager.lastPage.PerformClick()
            Assert.Equal({"T26", "T27"}, names())
            ' Previous from the last page goes back to the full first page.
            pager.previousPage.PerformClick()
            Assert.Equal(25, names().Length)
        Finally
            main.Dispose()
        End Try
    End Sub

End Class
