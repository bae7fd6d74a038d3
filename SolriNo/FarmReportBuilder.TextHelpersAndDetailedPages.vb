' Helpers for building the detailed pages of the farm soil PDF report: truncating text to fit a
' width, looking up a lime product's target pH, formatting signed index values, and drawing one
' page of nutrient maps per field. AddDetailedNutrientMaps drives the page output and relies on
' the shared doc, margin and firstPage members, so it must run after the document exists.
' firstPage is cleared only once a map is drawn, so the first page with a map reuses the current
' page instead of adding a new one.
Imports C1.C1Pdf
Imports Alriria.BlackBoxAPI.Client.Model
Imports System.Drawing.Drawing2D

Partial Public Class FarmReportBuilder

    ''' <summary>
    ''' Drops one trailing character at a time until the measured width falls below 1.3 times the
    ''' given width, trims spaces, and appends "..." only if something was removed.
    ''' </summary>
    Private Shared Function TrimText(text As String, width As Single, fnt As Font)

        Dim label1 = text
        Dim str = False

        While TextRenderer.MeasureText(label1, fnt).Width >= (width * 1.3)
            str = True
            label1 = label1.Substring(0, label1.Length - 1)
        End While

        label1 = label1.Trim()

        If str Then
            label1 = label1 & "..."
        End If

        Return label1

    End Function


    ''' <summary>
    ''' Uses the first product whose name matches exactly, rounded to one decimal, e.g. 6.83 gives
    ''' "6.8"; returns "6.5" when no name matches.
    ''' </summary>
    Private Shared Function GetTargetpHFromProduct(productNAME As String) As String

        For Each p As LimeProduct In LimeProducts.LimeProductList
            If p.Name = productNAME Then
                Return Math.Round(CDbl(p.TargetPh), 1).ToString
            End If
        Next

        Return "6.5" 'default

    End Function
    ''' <summary>
    ''' Puts the sign after the magnitude, e.g. 2 gives "2+" and -3 gives "3-".
    ''' </summary>
    Public Shared Function CalculateIndexString(indexValue As Short) As String

        If indexValue = 0 Then Return "0"

        Dim suffix = "+"
        ' Widening to Integer first lets Short.MinValue be negated without overflow.
        Dim dispValue As Integer = indexValue
        If dispValue > 0 Then
        Else
            suffix = "-"
            dispValue = -dispValue
        End If

        Return dispValue.ToString & suffix

    End Function

    Private Shared Sub AddDetailedNutrientMaps(summaryRecords As List(Of PKReportDTO), template As FarmSoilReportSettings, selectedCustomer As Alriria.BlackBoxAPI.Client.Model.CustomerDTO, selectedFarm As Alriria.BlackBoxAPI.Client.Model.FarmDTO)

        For Each field As PKReportDTO In summaryRecords
            If fieldHasNoMaps(field) Then Continue For

            ' firstPage is still True only until a map has been drawn.
            If firstPage = False Then doc.NewPage()

            DrawPageHeaderAndFooter(selectedCustomer, selectedFarm, True)

            Dim fieldTitle = field.FieldName & " (" & Math.Round(field.FieldSize, 3).ToString & ")"
            PDFHelper.DrawLeftText(doc, 12, Color.Black, fieldTitle, margin + 5, margin + 68, "Arial")

            ' Maps are numbered 1 to 4 in the order P, K, Mg, pH, so a missing nutrient moves the
            ' later maps up a slot.
            Dim mapPosition As Integer = 1
            If template.nutrients.Contains("P") AndAlso field.P IsNot Nothing AndAlso field.P.Nutrient IsNot Nothing AndAlso field.P.Nutrient.Filename IsNot Nothing Then
                AddDetailedNutrientMap(field.P, CShort(mapPosition), template, "P", field)
                mapPosition += 1
                firstPage = False
            End If

            If template.nutrients.Contains("K") AndAlso field.K IsNot Nothing AndAlso field.K.Nutrient IsNot Nothing AndAlso field.K.Nutrient.Filename IsNot Nothing Then
                AddDetailedNutrientMap(field.K, CShort(mapPosition), template, "K", field)
                mapPosition += 1
                firstPage = False
            End If

            If template.nutrients.Contains("Mg") AndAlso field.Mg IsNot Nothing AndAlso field.Mg.Nutrient IsNot Nothing AndAlso field.Mg.Nutrient.Filename IsNot Nothing Then
                AddDetailedNutrientMap(field.Mg, CShort(mapPosition), template, "Mg", field)
                mapPosition += 1
                firstPage = False
            End If

            If template.nutrients.Contains("pH") AndAlso field.pH IsNot Nothing AndAlso field.pH.Nutrient IsNot Nothing AndAlso field.pH.Nutrient.Filename IsNot Nothing Then
                AddDetailedNutrientMap(field.pH, CShort(mapPosition), template, "pH", field)
                mapPosition += 1
                firstPage = False
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns True only when none of P, K, Mg or pH has a map filename; the template's nutrient
    ''' list is not checked here.
    ''' </summary>
    Private Shared Function fieldHasNoMaps([field] As PKReportDTO) As Boolean

        If [field].P Is Nothing OrElse [field].P.Nutrient Is Nothing OrElse [field].P.Nutrient.Filename Is Nothing Then
            If [field].K Is Nothing OrElse [field].K.Nutrient Is Nothing OrElse [field].K.Nutrient.Filename Is Nothing Then
                If [field].Mg Is Nothing OrElse [field].Mg.Nutrient Is Nothing OrElse [field].Mg.Nutrient.Filename Is Nothing Then
                    If [field].pH Is Nothing OrElse [field].pH.Nutrient Is Nothing OrElse [field].pH.Nutrient.Filename Is Nothing Then
                        Return True
                    End If
                End If
            End If
        End If

        Return False

    End Function


End Class
