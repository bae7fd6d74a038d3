Imports System.IO
Imports SolriNo

''' <summary>
''' The rules of the ISOXML export options and the CSV import column mapping wizard steps.
''' </summary>
Public Class ImportExportFormTests

    <Fact>
    Public Sub IsoXmlOptionsNeedSomethingToExport()
        Dim template As New ISOXMLExportTemplate
        ' ValidateTemplate returns "" only for a valid template. A blank template, with nothing
        ' chosen to export, gets a message.
        Assert.NotEqual("", ISOXMLExportSelectOptions.ValidateTemplate(template))
        ' The boundary alone is enough to export.
        template.ExportBoundary = True
        Assert.Equal("", ISOXMLExportSelectOptions.ValidateTemplate(template))
    End Sub

    <Fact>
    Public Sub IsoXmlVrtExportNeedsAProductAndAYear()
        ' VRT export checks the product before the year: the message names the product until one
        ' is set, then the year.
        Dim template As New ISOXMLExportTemplate With {.ExportVRT = True}
        Assert.Contains("product", ISOXMLExportSelectOptions.ValidateTemplate(template))
        template.ProductLime = True
        Assert.Contains("year", ISOXMLExportSelectOptions.ValidateTemplate(template))
        template.Year2 = True
        Assert.Equal("", ISOXMLExportSelectOptions.ValidateTemplate(template))
    End Sub

    <Fact>
    Public Sub CsvSamplePointsNeedPositionAndSampleNumber()
        Dim template As New CSVImportTemplate With {.CSVFileType = CSVFileType.SamplePoints}
        ' A sample-points file with no columns mapped is invalid.
        Assert.NotEqual("", CSVFileSelectOptions.ValidateTemplate(template))
        CSVFileSelectOptions.SetColumn(template, "Longitude", 0)
        CSVFileSelectOptions.SetColumn(template, "Latitude", 1)
        ' With longitude and latitude mapped, the only thing still missing is the sample number.
        Assert.Contains("sample number", CSVFileSelectOptions.ValidateTemplate(template))
        CSVFileSelectOptions.SetColumn(template, "SampleNumber", 2)
        Assert.Equal("", CSVFileSelectOptions.ValidateTemplate(template))
    End Sub

    <Fact>
    Public Sub CsvPKResultsNeedAResultColumn()
        ' Position and sample number are not enough for PK results; a K column must be mapped as
        ' well.
        Dim template As New CSVImportTemplate With {.CSVFileType = CSVFileType.PKPoints, .LongitudeColumn = 0, .LatitudeColumn = 1, .SampleNumber = 2}
        Assert.NotEqual("", CSVFileSelectOptions.ValidateTemplate(template))
        template.KColumn = 4
        Assert.Equal("", CSVFileSelectOptions.ValidateTemplate(template))
    End Sub

    <Fact>
    Public Sub CsvRecordsSkipTheHeaderAndTheRowsToSkip()
        Dim filename As String = Path.Combine(Path.GetTempPath(), "csv_" & Guid.NewGuid().ToString("N") & ".csv")
        ' A header row, one row to skip, and two data rows.
        File.WriteAllLines(filename, {"lon,lat,sample", "units,units,text", "-1.5,52.1,1", "-1.6,52.2,2"})
        Try
            Dim template As New CSVImportTemplate With {.FirstRowAsHeader = True, .NoOfRowsToSkip = 1}
            Assert.True(CSVFileSelectOptions.ReadRecords(filename, template))
            Assert.Equal(2, CSVData.CSVDataString.Count)
            ' Records begin after both the header and the skipped row, so the first value is -1.5,
            ' while the header names come from the first line.
            Assert.Equal("-1.5", CSVData.CSVDataString(0).Values(0))
            Assert.Equal("sample", CSVData.CSVHeaderRow.Header(2))
        Finally
            ' The temp file is deleted even if an assertion fails.
            File.Delete(filename)
        End Try
    End Sub

    <Fact>
    Public Sub CsvColumnsForBoundaryAreThePosition()
        Assert.Equal({"Longitude", "Latitude"}, CSVFileSelectOptions.ColumnsForType(CSVFileType.Boundary))
    End Sub
End Class
