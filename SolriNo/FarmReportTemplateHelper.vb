Imports SolriNo.FileHelper
Imports System.IO
Imports Newtonsoft.Json


''' <summary>
''' Holds the pH-only layouts in one shared list for the whole application. Add, Load and LegacyLoad
''' all change this same list.
''' </summary>
Public Class FarmReportpHOnlyTemplateHelper

    Public Shared FarmReportTemplates As New List(Of FarmReportpHOnlyTemplate)

    Public Shared FarmReportTemplateFilename As String = TemplateFolder & "pHFarmReport.tem"
    Public Shared FarmReportTemplateFilenameLegacy As String = DataFolder & "FarmReportTemplatespHOnly.txt"

    Public Shared Sub Add(template As FarmReportpHOnlyTemplate)
        FarmReportTemplates.Add(template)
        Save()
    End Sub

    Public Shared Function Load() As Boolean
        ' old files from version 1 or 2 might need to be checked if exist
        CheckForOlderTemplates()

        Dim reader As StreamReader

        Try
            ' If the file is missing or cannot be opened, this returns False and the list keeps
            ' whatever it held before.
            reader = New StreamReader(FarmReportTemplateFilename)
        Catch ex As Exception
            Return False
        End Try

        Try
            Dim objectText = reader.ReadToEnd()
            ' Replaces the whole list rather than merging into it.
            FarmReportTemplates = JsonConvert.DeserializeObject(Of List(Of FarmReportpHOnlyTemplate))(objectText)
        Catch ex As Exception
            reader.Close()
            Return False
        End Try

        reader.Close()
        Return True
    End Function


    Public Shared Function Save() As Boolean
        Dim writer As StreamWriter

        Try
            ' Opening the file this way overwrites it, so the file ends up holding only the
            ' current list.
            writer = New StreamWriter(FarmReportTemplateFilename)
        Catch ex As Exception
            Return False
        End Try

        Try
            Dim objectText As String = JsonConvert.SerializeObject(FarmReportTemplates)
            writer.Write(objectText)
        Catch ex As Exception
            writer.Close()
            Return False
        End Try

        writer.Close()
        Return True
    End Function
    Private Shared Sub CheckForOlderTemplates()
        ' old files from version 1 or 2 might need to be checked if exist
        If File.Exists(FarmReportTemplateFilenameLegacy) Then
            ' The legacy file is read into the list first, then written out as JSON, and only then
            ' deleted. Deleting before Save would lose the layouts.
            If LegacyLoad() AndAlso Save() Then
                FileHelper.DeleteFile(FarmReportTemplateFilenameLegacy)
            End If
        End If
    End Sub

    Public Shared Function LegacyLoad() As Boolean
        Dim reader As StreamReader

        Try
            reader = New StreamReader(FarmReportTemplateFilenameLegacy)
        Catch ex As Exception
            Return False
        End Try

        Try
            ' The first line holds the template count. Each template then takes 16 lines in the
            ' fixed order below. For example, 2 templates take 1 + 32 = 33 lines. A count of zero
            ' or less leaves the list empty.
            Dim total As Int16 = Convert.ToInt16(reader.ReadLine)

            ' If a line fails to parse part way through, the list keeps only the templates read so
            ' far.
            FarmReportTemplates.Clear()

            For t = 0 To total - 1
                Dim template As New FarmReportpHOnlyTemplate
                template.TemplateName = reader.ReadLine
                template.FrontPageFilename = reader.ReadLine
                template.BackPageFilename = reader.ReadLine
                ' At the end of the file ReadLine returns Nothing, which converts to False here
                ' and to 0 for MapStyle. A short file therefore yields defaults instead of an
                ' error.
                template.SectionCoverPage = Convert.ToBoolean(reader.ReadLine)
                template.SectionFarmMap = Convert.ToBoolean(reader.ReadLine)
                template.SectionFarmpHMaps = Convert.ToBoolean(reader.ReadLine)
                template.SectionDetailedpHMaps = Convert.ToBoolean(reader.ReadLine)
                template.SectionSummaryPage = Convert.ToBoolean(reader.ReadLine)
                template.SectionLimeMaps = Convert.ToBoolean(reader.ReadLine)
                template.NutrientpH = Convert.ToBoolean(reader.ReadLine)
                template.ProductLime = Convert.ToBoolean(reader.ReadLine)
                template.MapStyle = Convert.ToInt16(reader.ReadLine)
                template.DisplayFieldNamesOnMaps = Convert.ToBoolean(reader.ReadLine)
                template.DisplaypHOnMaps = Convert.ToBoolean(reader.ReadLine)

                template.Year1 = Convert.ToBoolean(reader.ReadLine)
                template.Year2 = Convert.ToBoolean(reader.ReadLine)

                FarmReportTemplates.Add(template)
            Next

        Catch ex As Exception
            reader.Close()
            Return False
        End Try

        reader.Close()
        Return True

    End Function


End Class

''' <summary>
''' Holds the full nutrient layouts, kept separate from the pH-only set and saved to its own file.
''' </summary>
Public Class FarmReportTemplateHelper

    Public Shared FarmReportTemplates As New List(Of FarmReportTemplate)
    Public Shared FarmReportTemplateFilename As String = TemplateFolder & "PKFarmReport.tem"
    Public Shared FarmReportTemplateFilenameLegacy As String = DataFolder & "FarmReportTemplates.txt"

    Public Shared Sub Add(template As FarmReportTemplate)
        ' Every Add rewrites the whole file straight away.
        FarmReportTemplates.Add(template)
        Save()
    End Sub

    Public Shared Function Load() As Boolean

        ' old files from version 1 or 2 might need to be checked if exist
        CheckForOlderTemplates()

        Dim reader As StreamReader

        Try
            reader = New StreamReader(FarmReportTemplateFilename)
        Catch ex As Exception
            Return False
        End Try

        Try
            Dim objectText = reader.ReadToEnd()
            FarmReportTemplates = JsonConvert.DeserializeObject(Of List(Of FarmReportTemplate))(objectText)
        Catch ex As Exception
            reader.Close()
            Return False
        End Try

        reader.Close()
        Return True

    End Function

    Public Shared Function Save() As Boolean
        Dim writer As StreamWriter

        Try
            writer = New StreamWriter(FarmReportTemplateFilename)
        Catch ex As Exception
            Return False
        End Try

        Try
            Dim objectText As String = JsonConvert.SerializeObject(FarmReportTemplates)
            writer.Write(objectText)
        Catch ex As Exception
            writer.Close()
            Return False
        End Try

        writer.Close()
        Return True
    End Function

    Private Shared Sub CheckForOlderTemplates()
        ' old files from version 1 or 2 might need to be checked if exist
        If File.Exists(FarmReportTemplateFilenameLegacy) Then
            ' Same order as the pH-only set: read the legacy file, save it as JSON, then delete
            ' the legacy file.
            If LegacyLoad() AndAlso Save() Then
                FileHelper.DeleteFile(FarmReportTemplateFilenameLegacy)
            End If
        End If
    End Sub

    Public Shared Function LegacyLoad() As Boolean
        Dim reader As StreamReader

        Try
            reader = New StreamReader(FarmReportTemplateFilenameLegacy)
        Catch ex As Exception
            Return False
        End Try

        Try
            ' The first line holds the count. Each template then takes 27 lines in the fixed order
            ' below. For example, 3 templates take 1 + 81 = 82 lines.
            Dim total As Int16 = Convert.ToInt16(reader.ReadLine)

            FarmReportTemplates.Clear()

            For t = 0 To total - 1
                Dim template As New FarmReportTemplate
                template.TemplateName = reader.ReadLine
                template.FrontPageFilename = reader.ReadLine
                template.BackPageFilename = reader.ReadLine
                ' Past the end of the file, missing lines read as False, and as 0 for MapStyle.
                template.SectionCoverPage = Convert.ToBoolean(reader.ReadLine)
                template.SectionFarmMap = Convert.ToBoolean(reader.ReadLine)
                template.SectionFarmNutrientMaps = Convert.ToBoolean(reader.ReadLine)
                template.SectionSampleResultsTable = Convert.ToBoolean(reader.ReadLine)
                template.SectionDetailedNutrientMaps = Convert.ToBoolean(reader.ReadLine)
                template.SectionApplicationMaps = Convert.ToBoolean(reader.ReadLine)
                template.SectionFarmNutrientAndApplicationCombined = Convert.ToBoolean(reader.ReadLine)
                template.NutrientP = Convert.ToBoolean(reader.ReadLine)
                template.NutrientK = Convert.ToBoolean(reader.ReadLine)
                template.NutrientMg = Convert.ToBoolean(reader.ReadLine)
                template.NutrientpH = Convert.ToBoolean(reader.ReadLine)
                template.ProductP = Convert.ToBoolean(reader.ReadLine)
                template.ProductK = Convert.ToBoolean(reader.ReadLine)
                template.ProductMg = Convert.ToBoolean(reader.ReadLine)
                template.ProductLime = Convert.ToBoolean(reader.ReadLine)
                template.MapStyle = Convert.ToInt16(reader.ReadLine)
                template.DisplayFieldNamesOnMaps = Convert.ToBoolean(reader.ReadLine)
                template.DisplayPPMOnMaps = Convert.ToBoolean(reader.ReadLine)
                template.DisplayIndexOnMaps = Convert.ToBoolean(reader.ReadLine)
                template.DisplayApplicationRates = Convert.ToBoolean(reader.ReadLine)

                template.Year1 = Convert.ToBoolean(reader.ReadLine)
                template.Year2 = Convert.ToBoolean(reader.ReadLine)
                template.Year3 = Convert.ToBoolean(reader.ReadLine)
                template.Year4 = Convert.ToBoolean(reader.ReadLine)

                FarmReportTemplates.Add(template)
            Next

        Catch ex As Exception
            reader.Close()
            Return False
        End Try

        reader.Close()
        Return True

    End Function

End Class
