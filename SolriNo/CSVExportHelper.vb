' Turns each field's stored XML job into CSV files: one of boundary longitude/latitude pairs, and
' one of sample points that also carry each point's text. ExportCSVForFarm checks the template's
' two flags separately, so it may run both exports, one, or neither. Each export follows the same
' steps: load the file from FileHelper.LocalStorage, read the header and the whole job, skip the
' field if it has no points, then write one row per point. Output paths are rootFolder joined
' directly to the field name (spaces removed) plus a suffix, so rootFolder must already end with a
' separator.
Imports System.IO
Imports SolriNo.DataExchangeImportExportWS
Public Class CSVExportHelper

    Public Shared Sub ExportCSVForFarm(fields() As CSVExportDTO, rootFolder As String, template As CSVExportTemplate, selectedFarm As Farm)

        If template.ExportBoundary Then
            ExportIndividualBoundaries(fields, rootFolder, template, selectedFarm)
        End If

        If template.ExportSamples Then
            ExportIndividualSoilSamples(fields, rootFolder, template, selectedFarm)
        End If

    End Sub

    Private Shared Sub ExportIndividualBoundaries(fields() As CSVExportDTO, rootFolder As String, template As CSVExportTemplate, selectedFarm As Farm)

        Dim pw As New Alriria.Libraries.PWXML.Win32.PWXML
        Dim PTCount As Short

        'Export fields
        For Each fld In fields
            ' Fields with no boundary file, or whose file fails to load, produce no CSV and do not
            ' stop the export of the remaining fields.
            If fld.FieldBoundaryFilename = "" Then Continue For
            If Not pw.LoadXMLFile(FileHelper.LocalStorage & fld.FieldBoundaryFilename) Then Continue For
            pw.ReadXMLHeaderRecord()
            pw.ReadWholeJob()
            pw.CalcSquareExtents()

            If pw.PWXMLPointCount <= 0 Then Continue For

            ' A field named "North Paddock" writes NorthPaddock-boundary.csv; two names that
            ' differ only by spaces map to the same file, and the later one overwrites it.
            Dim fieldCSVFN = fld.FieldName.Replace(" ", "") & "-boundary.csv"

            Dim sw As New StreamWriter(rootFolder & fieldCSVFN)
            sw.WriteLine("Longitude,Latitude")
            For PTCount = 0 To pw.PWXMLPointCount - 1
                sw.WriteLine(pw.PWXMLPoints(PTCount).Longitude.ToString & "," & pw.PWXMLPoints(PTCount).Latitude.ToString)
            Next PTCount
            sw.Flush()
            sw.Close()

        Next

    End Sub

    Private Shared Sub ExportIndividualSoilSamples(fields() As CSVExportDTO, rootFolder As String, template As CSVExportTemplate, selectedFarm As Farm)
        Dim pw As New Alriria.Libraries.PWXML.Win32.PWXML

        'Export fields
        For Each fld In fields
            If fld.SampleFilename = "" Then Continue For
            If Not pw.LoadXMLFile(FileHelper.LocalStorage & fld.SampleFilename) Then Continue For
            pw.ReadXMLHeaderRecord()
            pw.ReadWholeJob()
            pw.CalcSquareExtents()

            If pw.PWXMLPointCount <= 0 Then Continue For

            Dim fieldCSVFN = fld.FieldName.Replace(" ", "") & "-pointjob.csv"

            Dim sw As New StreamWriter(rootFolder & fieldCSVFN)
            sw.WriteLine("Longitude,Latitude,Point")
            For PTCount = 0 To pw.PWXMLPointCount - 1

                ' The point text is the only free-form column, so only it goes through CsvField;
                ' the coordinates are written as plain ToString output.
                sw.WriteLine(pw.PWXMLPoints(PTCount).Longitude.ToString + "," +
                                 pw.PWXMLPoints(PTCount).Latitude.ToString + "," +
                                 CsvField(pw.PWXMLPoints(PTCount).Text))

            Next PTCount
            sw.Flush()
            sw.Close()

        Next

    End Sub

    ''' <summary>
    ''' Quotes a value only when it contains a comma, a double quote, CR or LF, doubling any inner
    ''' quotes, so a,"b" becomes "a,""b""". Nothing becomes an empty field.
    ''' </summary>
    Private Shared Function CsvField(value As String) As String
        If value Is Nothing Then Return ""
        If value.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return value
        Return """" & value.Replace("""", """""") & """"
    End Function
End Class
