' Supplies colours for PCN counts and club root results. Shared legend lists pair each band label
' with a colour, and two functions map a single value to those same colours.
' ReadListOfColourRanges must run before the lists are read, because they stay Nothing until then.
Imports System.Drawing

Public Class PCNSpeciesHelper
    Public Shared PCNSpeciesColourRange As List(Of PCNSpeciesColourRange)
    Public Shared PCNClubRootColourRange As List(Of PCNSpeciesColourRange)

    ''' <summary>
    ''' Each call replaces both lists with new instances.
    ''' </summary>
    Public Shared Sub ReadListOfColourRanges()
        ReadListOfPCNSpeciesColourRange()
        ReadListOfClubRootColourRange()
    End Sub

    Private Shared Sub ReadListOfPCNSpeciesColourRange()
        PCNSpeciesColourRange = New List(Of PCNSpeciesColourRange)
        ' These labels mirror the numeric bands in CalculatePCNSpeciesColour, so changing a band
        ' means changing both places.
        PCNSpeciesColourRange.Add(New PCNSpeciesColourRange("0 (None Found)", Drawing.Color.Green))
        PCNSpeciesColourRange.Add(New PCNSpeciesColourRange("1-100 (Low)", Drawing.Color.Yellow))
        PCNSpeciesColourRange.Add(New PCNSpeciesColourRange("101-300 (Moderate)", Drawing.Color.Orange))
        PCNSpeciesColourRange.Add(New PCNSpeciesColourRange("301-600 (High)", Drawing.Color.Salmon))
        PCNSpeciesColourRange.Add(New PCNSpeciesColourRange("601+ (Very High)", Drawing.Color.Red))
    End Sub

    Private Shared Sub ReadListOfClubRootColourRange()
        PCNClubRootColourRange = New List(Of PCNSpeciesColourRange)
        PCNClubRootColourRange.Add(New PCNSpeciesColourRange("None Found", Drawing.Color.Green))
        PCNClubRootColourRange.Add(New PCNSpeciesColourRange("Present", Drawing.Color.Red))
    End Sub

    ''' <summary>
    ''' Example: 250 fails the first two tests and falls in 101-300, giving Orange. A value between
    ''' bands such as 100.5, or a negative value, matches no branch and gives Black.
    ''' </summary>
    Public Shared Function CalculatePCNSpeciesColour(value As Double) As Color
        If value = 0 Then
            Return Color.Green
        ElseIf value >= 1 And value <= 100 Then
            Return Color.Yellow
        ElseIf value >= 101 And value <= 300 Then
            Return Color.Orange
        ElseIf value >= 301 And value <= 600 Then
            Return Color.Salmon
        ElseIf value >= 601 Then
            Return Color.Red
        Else
            Return Color.Black
        End If
    End Function

    ''' <summary>
    ''' Matches exactly and case-sensitively against the legend labels. The value must not be
    ''' Nothing, because Equals is called on it.
    ''' </summary>
    Public Shared Function CalculateClubRootColour(value As String) As Color
        If value.Equals("None Found") Then
            Return Color.Green
        ElseIf value.Equals("Present") Then
            Return Color.Red
        Else
            Return Color.Black
        End If
    End Function

End Class
