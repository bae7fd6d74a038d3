Imports System.IO
Imports System.Xml.Linq
Imports Alriria.BlackBoxAPI.Client.Model
Imports SolriNo

''' <summary>
''' The CSV imports of EC, yield, pH and P/K data from the Data Exchange tab's CSV tile, and the
''' ISOXML export of a field's lime plan.
''' </summary>
Public Class DataImportTests

    ''' <summary>
    ''' Writes the rows (four points inside the 100 m square, a header first) and imports them as
    ''' the type through the CSV tile's two pages, choosing the columns in order (first column 0).
    ''' </summary>
    Private Shared Sub ImportCsv(c As DataExchangeTests.Opened, type As CSVFileType, header As String, values As String(), ParamArray columns As String())
        ' Item1 of this corner is used as the longitude and Item2 as the latitude when the
        ' placeholders are filled in below.
        Dim corner = DataExchangeTests.Square(-1.0)(0)
        ' Each row's LON and LAT placeholders are replaced with the corner plus offsets that grow
        ' with the row's zero-based index i. For example, the second row (i = 1) gets the corner
        ' plus 0.0004 in longitude and 0.0002 in latitude, so no two rows share a point.
        Dim rows = values.Select(Function(v, i) v.Replace("LON", DataExchangeTests.Invariant(corner.Item1 + 0.0002 * (i + 1))).Replace("LAT", DataExchangeTests.Invariant(corner.Item2 + 0.0001 * (i + 1))))
        Dim csv = Path.Combine(TempFolder("exchange"), "data.csv")
        ' The header goes first, so the data rows start on the file's second line; any file left
        ' by an earlier test is overwritten.
        File.WriteAllLines(csv, {header}.Concat(rows))
        OpenCsvOptions(c, type, csv, columns)
        ' This second Next, after the column page, runs the import itself; DoEvents lets queued UI
        ' work finish before the caller checks the results.
        c.Wizard.NextButton.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Opens the CSV tile's column page on the file (a header first) as the type, with the columns
    ''' chosen in order (first column 0).
    ''' </summary>
    Private Shared Function OpenCsvOptions(c As DataExchangeTests.Opened, type As CSVFileType, csv As String, columns As String()) As CSVFileSelectOptions
        DataExchangeTests.ClickTile(New ImportView().CSVFileButton)
        ' Single requires the wizard to show exactly one file-selection page, so the tile click
        ' must already have taken effect.
        Dim pick = c.Wizard.FormPanel.Controls.OfType(Of CSVFileSelect)().Single()
        pick.FilenameText.Text = csv
        ' The enum value is turned into a list position by its index in CSVFileSelect.FileTypes,
        ' so the list and that array must stay in the same order.
        pick.DataTypeListBox.SelectedIndex = Array.IndexOf(CSVFileSelect.FileTypes, type)
        ' With this ticked, the header line written by the callers is not read as a data row.
        pick.FirstRowAsHeaderCheckBox.Checked = True
        c.Wizard.NextButton.PerformClick()
        Application.DoEvents()
        ' The column page is looked up among the wizard's own controls after Next, not in
        ' FormPanel.
        Dim options = c.Wizard.Controls.OfType(Of CSVFileSelectOptions)().Single()
        For i = 0 To columns.Length - 1
            ' Combo item i + 1 is selected for the i-th named column. For example, "Deep" at
            ' position 3 in the EC call sets DeepComboBox to item 4. Find searches nested
            ' controls, and Single fails unless exactly one control has that name.
            CType(options.Controls.Find(columns(i) & "ComboBox", True).Single(), ComboBox).SelectedIndex = i + 1
        Next
        Return options
    End Function

    ''' <summary>The point-value files the inbox filed in the company's completed folder.</summary>
    Private Shared Function CompletedFiles() As List(Of String)
        Dim texts As New List(Of String)
        ' Each listed file is downloaded under its own name into the temp folder and then read
        ' back as text.
        For Each name In BBCoreWSHelper.GetListOfFilesFromFolder("completed")
            Dim local = Path.Combine(TempFolder("exchange"), name)
            BBCoreWSHelper.DownloadNonZipFile(local, name, "completed")
            texts.Add(File.ReadAllText(local))
        Next
        Return texts
    End Function

    <Fact>
    Public Sub CsvEcImportStoresAnEcDataJob()
        Dim c = DataExchangeTests.OpenField()
        Try
            ' The five names map, in order, onto the five CSV columns lon, lat, shallow, deep and
            ' alt.
            ImportCsv(c, CSVFileType.ECPointValues, "lon,lat,shallow,deep,alt", {"LON,LAT,12.5,20.25,101", "LON,LAT,13.5,21.25,102"}, "Longitude", "Latitude", "Shallow", "Deep", "Altitude")

            Dim xml = File.ReadAllText(DataExchangeTests.SingleJobFile(c, "EC Data"))
            ' These checks take the deep value from the first row and the shallow value from the
            ' second, so they cover both rows and two different columns.
            Assert.Contains("20.25", xml)
            Assert.Contains("13.5", xml)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CsvYieldImportFilesTheYieldValuesThroughTheInbox()
        Dim c = DataExchangeTests.OpenField()
        Try
            ImportCsv(c, CSVFileType.YieldValues, "lon,lat,wet,dry,moisture,alt", {"LON,LAT,9.75,8.5,14.5,101", "LON,LAT,10.75,9.5,15.5,102"}, "Longitude", "Latitude", "WetYield", "DryYield", "Moisture", "Altitude")

            ' Single requires the inbox to have filed exactly one completed file for this import.
            Dim xml = CompletedFiles().Single()
            Assert.Contains("Yield Values", xml)
            Assert.Contains("9.75", xml)
            Assert.Contains("15.5", xml)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CsvYieldFileLongerThan32767RowsIsPreviewed()
        Dim c = DataExchangeTests.OpenField()
        Try
            ' A yield monitor logs a row a second, so a day's file runs past 32767 rows.
            Dim corner = DataExchangeTests.Square(-1.0)(0)
            Dim csv = Path.Combine(TempFolder("exchange"), "yield.csv")
            ' The file has 32800 identical data rows, 33 more than 32767, the largest Int16 value.
            File.WriteAllLines(csv, {"lon,lat,wet,dry,moisture,alt"}.Concat(Enumerable.Repeat(DataExchangeTests.Invariant(corner.Item1 + 0.0002) & "," & DataExchangeTests.Invariant(corner.Item2 + 0.0001) & ",9.75,8.5,14.5,101", 32800)))
            Dim options = OpenCsvOptions(c, CSVFileType.YieldValues, csv, {"Longitude", "Latitude", "WetYield", "DryYield", "Moisture", "Altitude"})
            options.PreviewButton.PerformClick()
            ' The label's text is passed as the failure message, so any preview error shows up in
            ' the test output.
            Assert.False(options.ErrorLabel.Visible, options.ErrorLabel.Text)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CsvPhImportStoresTheSampleJobAndFilesThePhValues()
        Dim c = DataExchangeTests.OpenField()
        Try
            ImportCsv(c, CSVFileType.pHPoints, "lon,lat,sample,ph", {"LON,LAT,S1,6.25", "LON,LAT,S2,7.75"}, "Longitude", "Latitude", "SampleNumber", "pH")

            ' S2 is the sample number of the second row, so the stored grid job has to hold more
            ' than the first row.
            Assert.Contains("S2", File.ReadAllText(DataExchangeTests.SingleJobFile(c, "Grid Based")))
            Dim xml = CompletedFiles().Single()
            Assert.Contains("pH Values", xml)
            Assert.Contains("7.75", xml)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CsvPkImportStoresTheSampleJobAndFilesTheResults()
        Dim c = DataExchangeTests.OpenField()
        Try
            ImportCsv(c, CSVFileType.PKPoints, "lon,lat,sample,p,k,mg,ph", {"LON,LAT,S1,21.5,151.5,81.5,6.25", "LON,LAT,S2,22.5,152.5,82.5,6.75"}, "Longitude", "Latitude", "SampleNumber", "P", "K", "Mg", "pH")

            ' Only one job may exist, and it must be the grid-based sample job.
            Dim job = DataExchangeTests.Jobs(c).Single()
            Assert.Equal("Grid Based", job.Description)
            Dim xml = CompletedFiles().Single()
            Assert.Contains("PK Values", xml)
            ' These values come from the P column of the first row and the K, Mg and pH columns of
            ' the second.
            For Each value In {"21.5", "152.5", "82.5", "6.75"}
                Assert.Contains(value, xml)
            Next
        Finally
            c.Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub IsoXmlExportWritesTheFieldsLimePlanAsAGridTask()
        Dim c = ResultsAndReportTests.OpenFieldWithPlan()
        Try
            ResultsAndReportTests.StorePhResultWithMaps(c)
            Dim view = c.Main.MainLayout1.mainView
            ' The farm is selected before the Data Exchange tab opens, with DoEvents in between,
            ' so the export works on that farm.
            view.CustomerView.selectFarmNode(c.Customer, c.Farm)
            Application.DoEvents()
            view.tabMain.SelectedTab = view.tabDataExchange
            Application.DoEvents()
            Dim wizard = view.DataExchangeLayout.wizardView
            DataExchangeTests.ClickTile(New ExportView().ISOXMLButton)
            Dim options = wizard.FormPanel.Controls.OfType(Of ISOXMLExportSelectOptions)().Single()
            options.ExportBoundaryCheckBox.Checked = True
            options.ExportVRTCheckBox.Checked = True
            options.LimeCheckBox.Checked = True
            options.Year1CheckBox.Checked = True
            wizard.NextButton.PerformClick()
            Application.DoEvents()
            Dim fields = wizard.Controls.OfType(Of ISOXMLExportSelectFields)().Single()
            Dim folder = TempFolder("exchange")
            ' The folder dialog's answer is set before the button that opens it is clicked; doing
            ' it afterwards would come too late.
            AnswerPathDialog(fields.FolderBrowserDialog, folder)
            fields.ExportFolderButton.PerformClick()
            Application.DoEvents()
            wizard.NextButton.PerformClick()
            Application.DoEvents()

            ' All subfolders are searched, and Single requires exactly one TASKDATA.XML under the
            ' export folder.
            Dim taskData = Directory.GetFiles(folder, "TASKDATA.XML", SearchOption.AllDirectories).Single()
            Dim xml = File.ReadAllText(taskData)
            ' The field's working boundary, the lime task's zone rates (2 t/ha in hundredths) and its grid of zone codes.
            Dim task = XDocument.Parse(xml).Root
            ' The PFD element must hold exactly five PNT points in all.
            Assert.Equal(5, task.Element("PFD").Descendants("PNT").Count())
            Dim lime = task.Element("TSK")
            ' Attribute B of each treatment zone's PDV element is collected, and at least one zone
            ' must carry the expected rate.
            Assert.Contains("200", lime.Elements("TZN").Select(Function(z) z.Element("PDV").Attribute("B").Value))
            Dim grid = lime.Element("GRD")
            ' The grid's binary file, named from attribute G and stored beside TASKDATA.XML, must
            ' be E × F bytes long, one byte per cell. For example, a 10 by 12 grid needs a
            ' 120-byte file.
            Assert.Equal(CLng(grid.Attribute("E").Value) * CLng(grid.Attribute("F").Value), New FileInfo(Path.Combine(Path.GetDirectoryName(taskData), grid.Attribute("G").Value & ".BIN")).Length)
        Finally
            c.Main.Dispose()
        End Try
    End Sub

End Class
