' Turns the default P, K and Mg soil bands fetched for the logged-in user's company and group into
' shared lists of numeric ranges, and maps a measured value to the index of the band it falls in.
' ReadAllNutrientValueRanges fills all three lists and has to run before CalulcateIndex, which
' picks a list by element name and scans it. The three loaders and the three lookups differ only
' in DTO type and target list, so a change to the range rules has to be repeated in each of them.
Imports Alriria.BlackBoxAPI.Client.Model

Public Class ProductHandler

    ''' <summary>
    ''' Ranges are stored in the order the API returns the bands, with the first band highest, and a
    ''' lookup returns the first range that matches.
    ''' </summary>
    Public Shared PColourRange As List(Of ProductColourRange)
    Public Shared KColourRange As List(Of ProductColourRange)
    Public Shared MgColourRange As List(Of ProductColourRange)

    ''' <summary>
    ''' Each loader replaces its list only when its request succeeds; after a failed request that
    ''' list keeps whatever it held before.
    ''' </summary>
    Public Shared Sub ReadAllNutrientValueRanges()
        ReadListOfPColourRange()
        ReadListOfKColourRange()
        ReadListOfMgColourRange()
    End Sub

    ''' <summary>
    ''' The element name must be exactly "P", "K" or "Mg"; any other name yields "0" without reading
    ''' any list.
    ''' </summary>
    Public Shared Function CalulcateIndex(value As Single, element As String) As String
        If element = "P" Then
            Return CalculatePIndex(value)
        ElseIf element = "K" Then
            Return CalculateKIndex(value)
        ElseIf element = "Mg" Then
            Return CalculateMgIndex(value)
        Else
            Return "0"
        End If
    End Function

    Private Shared Sub ReadListOfPColourRange()
        Dim userContext As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        Dim response As APIResponsePayload(Of List(Of PSoilBandDTO)) = ExceptionHandling.HandleRequest(Of List(Of PSoilBandDTO))(
           Function() BlackBoxAPI.soilBandController.GetDefaultPValues(userContext.Company.Id, userContext.Group.Id))

        If response.isSuccessful Then
            PColourRange = New List(Of ProductColourRange)
            Dim list As List(Of PSoilBandDTO) = response.getData
            ' lastlowerValue carries the previous band's lower bound, so each later band can end
            ' 0.01 below it and the bands step down without overlapping.
            Dim uppervalue, lowervalue, lastlowerValue As Single
            For index As Integer = 0 To list.Count - 1
                Dim alririaBandDTO As PSoilBandDTO = list.Item(index)

                ' Index 0 reads the next item only when there is one. An empty list leaves no
                ' ranges, and every lookup then returns "0".
                If index = 0 Then
                    Dim nextalririaBandDTO As PSoilBandDTO = If(index + 1 < list.Count, list.Item(index + 1), Nothing)
                    ' The first band has no band above it, so its upper bound is ten times its own
                    ' value; a single-band list gives one range from Value to Value*10.
                    lowervalue = alririaBandDTO.Value
                    uppervalue = CSng(alririaBandDTO.Value * 10)
                ElseIf index <> list.Count - 1 Then
                    Dim nextalririaBandDTO As PSoilBandDTO = list.Item(index + 1)
                    lowervalue = alririaBandDTO.Value
                    uppervalue = lastlowerValue - 0.01
                Else
                    ' The last band's own Value is ignored and it always starts at 0. Example:
                    ' values 30, 20, 10 give ranges 30 to 300, 20 to 29.99 and 0 to 19.99.
                    lowervalue = 0
                    uppervalue = lastlowerValue - 0.01
                End If

                lastlowerValue = lowervalue
                ' Bounds are rounded to two decimals, so an upper bound computed as 30 - 0.01 is
                ' stored as 29.99.
                PColourRange.Add(New ProductColourRange(Math.Round(lowervalue, 2), Math.Round(uppervalue, 2), list(index).Index, list(index).Colour))
            Next
        End If

    End Sub

    Private Shared Sub ReadListOfKColourRange()
        Dim userContext As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        Dim response As APIResponsePayload(Of List(Of KSoilBandDTO)) = ExceptionHandling.HandleRequest(Of List(Of KSoilBandDTO))(
           Function() BlackBoxAPI.soilBandController.GetDefaultKValues(userContext.Company.Id, userContext.Group.Id))

        If response.isSuccessful Then
            ' Built exactly as the P ranges: first band up to ten times its value, middle bands
            ' ending 0.01 below the band above, last band from 0.
            KColourRange = New List(Of ProductColourRange)
            Dim list As List(Of KSoilBandDTO) = response.getData
            Dim uppervalue, lowervalue, lastlowerValue As Single
            For index As Integer = 0 To list.Count - 1
                Dim alririaBandDTO As KSoilBandDTO = list.Item(index)

                If index = 0 Then
                    Dim nextalririaBandDTO As KSoilBandDTO = If(index + 1 < list.Count, list.Item(index + 1), Nothing)
                    lowervalue = alririaBandDTO.Value
                    uppervalue = CSng(alririaBandDTO.Value * 10)
                ElseIf index <> list.Count - 1 Then
                    Dim nextalririaBandDTO As KSoilBandDTO = list.Item(index + 1)
                    lowervalue = alririaBandDTO.Value
                    uppervalue = lastlowerValue - 0.01
                Else
                    lowervalue = 0
                    uppervalue = lastlowerValue - 0.01
                End If

                lastlowerValue = lowervalue
                KColourRange.Add(New ProductColourRange(Math.Round(lowervalue, 2), Math.Round(uppervalue, 2), list(index).Index, list(index).Colour))
            Next
        End If

    End Sub

    Private Shared Sub ReadListOfMgColourRange()
        Dim userContext As AppUserWithMoreDetailDTO = CoreSecurity.LoggedInUserContext
        Dim response As APIResponsePayload(Of List(Of MgSoilBandDTO)) = ExceptionHandling.HandleRequest(Of List(Of MgSoilBandDTO))(
           Function() BlackBoxAPI.soilBandController.GetDefaultMgValues(userContext.Company.Id, userContext.Group.Id))

        If response.isSuccessful Then
            ' Same band rules as P and K, applied to the Mg defaults.
            MgColourRange = New List(Of ProductColourRange)
            Dim list As List(Of MgSoilBandDTO) = response.getData
            Dim uppervalue, lowervalue, lastlowerValue As Single
            For index As Integer = 0 To list.Count - 1
                Dim alririaBandDTO As MgSoilBandDTO = list.Item(index)

                If index = 0 Then
                    Dim nextalririaBandDTO As MgSoilBandDTO = If(index + 1 < list.Count, list.Item(index + 1), Nothing)
                    lowervalue = alririaBandDTO.Value
                    uppervalue = CSng(alririaBandDTO.Value * 10)
                ElseIf index <> list.Count - 1 Then
                    Dim nextalririaBandDTO As MgSoilBandDTO = list.Item(index + 1)
                    lowervalue = alririaBandDTO.Value
                    uppervalue = lastlowerValue - 0.01
                Else
                    lowervalue = 0
                    uppervalue = lastlowerValue - 0.01
                End If

                lastlowerValue = lowervalue
                MgColourRange.Add(New ProductColourRange(Math.Round(lowervalue, 2), Math.Round(uppervalue, 2), list(index).Index, list(index).Colour))
            Next
        End If

    End Sub

    Private Shared Function CalculatePIndex(value As Single) As String
        For Each colourRange As ProductColourRange In PColourRange
            ' The value is rounded to a whole number first, with halves going to the even number
            ' (19.5 gives 20, 20.5 gives 20), so the 0.01 gaps between bands are never hit: 19.6
            ' becomes 20 and lands in the 20 to 29.99 band.
            If Math.Round(value) >= colourRange.lowerValue And Math.Round(value) <= colourRange.upperValue Then
                Return colourRange.Index
            End If
        Next
        ' Reached when the rounded value is above the first band's upper bound or below 0.
        Return "0"
    End Function

    Private Shared Function CalculateKIndex(value As Single) As String
        For Each colourRange As ProductColourRange In KColourRange
            ' Same whole-number rounding and first-match rule as the P lookup.
            If Math.Round(value) >= colourRange.lowerValue And Math.Round(value) <= colourRange.upperValue Then
                Return colourRange.Index
            End If
        Next
        Return "0"
    End Function

    Private Shared Function CalculateMgIndex(value As Single) As String
        For Each colourRange As ProductColourRange In MgColourRange
            ' Same whole-number rounding and first-match rule as the P lookup.
            If Math.Round(value) >= colourRange.lowerValue And Math.Round(value) <= colourRange.upperValue Then
                Return colourRange.Index
            End If
        Next
        Return "0"
    End Function

End Class
